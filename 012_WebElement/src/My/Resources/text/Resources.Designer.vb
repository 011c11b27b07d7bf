Namespace My.Resources.text
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class LocalizablePropertyCategory
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  返回此类使用的缓存的 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WebElement.LocalizablePropertyCategory", GetType(LocalizablePropertyCategory).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  使用此强类型资源类，为所有资源查找
        '''  重写当前线程的 CurrentUICulture 属性。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _01() As String
            Get
                Return ResourceManager.GetString("_01", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _02() As String
            Get
                Return ResourceManager.GetString("_02", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _03() As String
            Get
                Return ResourceManager.GetString("_03", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _04() As String
            Get
                Return ResourceManager.GetString("_04", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _05() As String
            Get
                Return ResourceManager.GetString("_05", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _06() As String
            Get
                Return ResourceManager.GetString("_06", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _07() As String
            Get
                Return ResourceManager.GetString("_07", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _08() As String
            Get
                Return ResourceManager.GetString("_08", resourceCulture)
            End Get
        End Property
    End Class
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class LocalizablePropertyDefaultValue
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  返回此类使用的缓存的 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WebElement.LocalizablePropertyDefaultValue", GetType(LocalizablePropertyDefaultValue).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  使用此强类型资源类，为所有资源查找
        '''  重写当前线程的 CurrentUICulture 属性。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0001() As String
            Get
                Return ResourceManager.GetString("_0001", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0002() As String
            Get
                Return ResourceManager.GetString("_0002", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0003() As String
            Get
                Return ResourceManager.GetString("_0003", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0004() As String
            Get
                Return ResourceManager.GetString("_0004", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0005() As String
            Get
                Return ResourceManager.GetString("_0005", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0006() As String
            Get
                Return ResourceManager.GetString("_0006", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0007() As String
            Get
                Return ResourceManager.GetString("_0007", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0008() As String
            Get
                Return ResourceManager.GetString("_0008", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0009() As String
            Get
                Return ResourceManager.GetString("_0009", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0010() As String
            Get
                Return ResourceManager.GetString("_0010", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0011() As String
            Get
                Return ResourceManager.GetString("_0011", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0012() As String
            Get
                Return ResourceManager.GetString("_0012", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0013() As String
            Get
                Return ResourceManager.GetString("_0013", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0014() As String
            Get
                Return ResourceManager.GetString("_0014", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0015() As String
            Get
                Return ResourceManager.GetString("_0015", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0016() As String
            Get
                Return ResourceManager.GetString("_0016", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0017() As String
            Get
                Return ResourceManager.GetString("_0017", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _0018() As String
            Get
                Return ResourceManager.GetString("_0018", resourceCulture)
            End Get
        End Property
    End Class
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class LocalizablePropertyDescription
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  返回此类使用的缓存的 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WebElement.LocalizablePropertyDescription", GetType(LocalizablePropertyDescription).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  使用此强类型资源类，为所有资源查找
        '''  重写当前线程的 CurrentUICulture 属性。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D001() As String
            Get
                Return ResourceManager.GetString("_D001", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D002() As String
            Get
                Return ResourceManager.GetString("_D002", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D003() As String
            Get
                Return ResourceManager.GetString("_D003", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D004() As String
            Get
                Return ResourceManager.GetString("_D004", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D005() As String
            Get
                Return ResourceManager.GetString("_D005", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D006() As String
            Get
                Return ResourceManager.GetString("_D006", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D007() As String
            Get
                Return ResourceManager.GetString("_D007", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D008() As String
            Get
                Return ResourceManager.GetString("_D008", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D009() As String
            Get
                Return ResourceManager.GetString("_D009", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D010() As String
            Get
                Return ResourceManager.GetString("_D010", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D011() As String
            Get
                Return ResourceManager.GetString("_D011", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D012() As String
            Get
                Return ResourceManager.GetString("_D012", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D013() As String
            Get
                Return ResourceManager.GetString("_D013", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D014() As String
            Get
                Return ResourceManager.GetString("_D014", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D015() As String
            Get
                Return ResourceManager.GetString("_D015", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D016() As String
            Get
                Return ResourceManager.GetString("_D016", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D017() As String
            Get
                Return ResourceManager.GetString("_D017", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D018() As String
            Get
                Return ResourceManager.GetString("_D018", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D019() As String
            Get
                Return ResourceManager.GetString("_D019", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D020() As String
            Get
                Return ResourceManager.GetString("_D020", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D021() As String
            Get
                Return ResourceManager.GetString("_D021", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D022() As String
            Get
                Return ResourceManager.GetString("_D022", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D023() As String
            Get
                Return ResourceManager.GetString("_D023", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D024() As String
            Get
                Return ResourceManager.GetString("_D024", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D025() As String
            Get
                Return ResourceManager.GetString("_D025", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D026() As String
            Get
                Return ResourceManager.GetString("_D026", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D027() As String
            Get
                Return ResourceManager.GetString("_D027", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D028() As String
            Get
                Return ResourceManager.GetString("_D028", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D029() As String
            Get
                Return ResourceManager.GetString("_D029", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D030() As String
            Get
                Return ResourceManager.GetString("_D030", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D031() As String
            Get
                Return ResourceManager.GetString("_D031", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D032() As String
            Get
                Return ResourceManager.GetString("_D032", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D033() As String
            Get
                Return ResourceManager.GetString("_D033", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D034() As String
            Get
                Return ResourceManager.GetString("_D034", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D035() As String
            Get
                Return ResourceManager.GetString("_D035", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D036() As String
            Get
                Return ResourceManager.GetString("_D036", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D037() As String
            Get
                Return ResourceManager.GetString("_D037", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D038() As String
            Get
                Return ResourceManager.GetString("_D038", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D039() As String
            Get
                Return ResourceManager.GetString("_D039", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D040() As String
            Get
                Return ResourceManager.GetString("_D040", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D041() As String
            Get
                Return ResourceManager.GetString("_D041", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D042() As String
            Get
                Return ResourceManager.GetString("_D042", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D043() As String
            Get
                Return ResourceManager.GetString("_D043", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D044() As String
            Get
                Return ResourceManager.GetString("_D044", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D045() As String
            Get
                Return ResourceManager.GetString("_D045", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D046() As String
            Get
                Return ResourceManager.GetString("_D046", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D047() As String
            Get
                Return ResourceManager.GetString("_D047", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D048() As String
            Get
                Return ResourceManager.GetString("_D048", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D049() As String
            Get
                Return ResourceManager.GetString("_D049", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D050() As String
            Get
                Return ResourceManager.GetString("_D050", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D051() As String
            Get
                Return ResourceManager.GetString("_D051", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D052() As String
            Get
                Return ResourceManager.GetString("_D052", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D053() As String
            Get
                Return ResourceManager.GetString("_D053", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D054() As String
            Get
                Return ResourceManager.GetString("_D054", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D055() As String
            Get
                Return ResourceManager.GetString("_D055", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D056() As String
            Get
                Return ResourceManager.GetString("_D056", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D057() As String
            Get
                Return ResourceManager.GetString("_D057", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D058() As String
            Get
                Return ResourceManager.GetString("_D058", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D059() As String
            Get
                Return ResourceManager.GetString("_D059", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D060() As String
            Get
                Return ResourceManager.GetString("_D060", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D061() As String
            Get
                Return ResourceManager.GetString("_D061", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D062() As String
            Get
                Return ResourceManager.GetString("_D062", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D063() As String
            Get
                Return ResourceManager.GetString("_D063", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D064() As String
            Get
                Return ResourceManager.GetString("_D064", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D065() As String
            Get
                Return ResourceManager.GetString("_D065", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D066() As String
            Get
                Return ResourceManager.GetString("_D066", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D067() As String
            Get
                Return ResourceManager.GetString("_D067", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D068() As String
            Get
                Return ResourceManager.GetString("_D068", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D069() As String
            Get
                Return ResourceManager.GetString("_D069", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D070() As String
            Get
                Return ResourceManager.GetString("_D070", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D071() As String
            Get
                Return ResourceManager.GetString("_D071", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D072() As String
            Get
                Return ResourceManager.GetString("_D072", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D073() As String
            Get
                Return ResourceManager.GetString("_D073", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D074() As String
            Get
                Return ResourceManager.GetString("_D074", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D075() As String
            Get
                Return ResourceManager.GetString("_D075", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D076() As String
            Get
                Return ResourceManager.GetString("_D076", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D077() As String
            Get
                Return ResourceManager.GetString("_D077", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D078() As String
            Get
                Return ResourceManager.GetString("_D078", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D079() As String
            Get
                Return ResourceManager.GetString("_D079", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D080() As String
            Get
                Return ResourceManager.GetString("_D080", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D081() As String
            Get
                Return ResourceManager.GetString("_D081", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D082() As String
            Get
                Return ResourceManager.GetString("_D082", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D083() As String
            Get
                Return ResourceManager.GetString("_D083", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D084() As String
            Get
                Return ResourceManager.GetString("_D084", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D085() As String
            Get
                Return ResourceManager.GetString("_D085", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D086() As String
            Get
                Return ResourceManager.GetString("_D086", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D087() As String
            Get
                Return ResourceManager.GetString("_D087", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D088() As String
            Get
                Return ResourceManager.GetString("_D088", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D089() As String
            Get
                Return ResourceManager.GetString("_D089", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D090() As String
            Get
                Return ResourceManager.GetString("_D090", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D091() As String
            Get
                Return ResourceManager.GetString("_D091", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D092() As String
            Get
                Return ResourceManager.GetString("_D092", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D093() As String
            Get
                Return ResourceManager.GetString("_D093", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D094() As String
            Get
                Return ResourceManager.GetString("_D094", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D095() As String
            Get
                Return ResourceManager.GetString("_D095", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D096() As String
            Get
                Return ResourceManager.GetString("_D096", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D097() As String
            Get
                Return ResourceManager.GetString("_D097", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D098() As String
            Get
                Return ResourceManager.GetString("_D098", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D099() As String
            Get
                Return ResourceManager.GetString("_D099", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D100() As String
            Get
                Return ResourceManager.GetString("_D100", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D101() As String
            Get
                Return ResourceManager.GetString("_D101", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D102() As String
            Get
                Return ResourceManager.GetString("_D102", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D103() As String
            Get
                Return ResourceManager.GetString("_D103", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D104() As String
            Get
                Return ResourceManager.GetString("_D104", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D105() As String
            Get
                Return ResourceManager.GetString("_D105", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D107() As String
            Get
                Return ResourceManager.GetString("_D107", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D108() As String
            Get
                Return ResourceManager.GetString("_D108", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D112() As String
            Get
                Return ResourceManager.GetString("_D112", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D113() As String
            Get
                Return ResourceManager.GetString("_D113", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D114() As String
            Get
                Return ResourceManager.GetString("_D114", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D115() As String
            Get
                Return ResourceManager.GetString("_D115", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D116() As String
            Get
                Return ResourceManager.GetString("_D116", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D117() As String
            Get
                Return ResourceManager.GetString("_D117", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D118() As String
            Get
                Return ResourceManager.GetString("_D118", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D119() As String
            Get
                Return ResourceManager.GetString("_D119", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D120() As String
            Get
                Return ResourceManager.GetString("_D120", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D121() As String
            Get
                Return ResourceManager.GetString("_D121", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D122() As String
            Get
                Return ResourceManager.GetString("_D122", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D123() As String
            Get
                Return ResourceManager.GetString("_D123", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D124() As String
            Get
                Return ResourceManager.GetString("_D124", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D125() As String
            Get
                Return ResourceManager.GetString("_D125", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D126() As String
            Get
                Return ResourceManager.GetString("_D126", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D127() As String
            Get
                Return ResourceManager.GetString("_D127", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D128() As String
            Get
                Return ResourceManager.GetString("_D128", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D129() As String
            Get
                Return ResourceManager.GetString("_D129", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D130() As String
            Get
                Return ResourceManager.GetString("_D130", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D131() As String
            Get
                Return ResourceManager.GetString("_D131", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D132() As String
            Get
                Return ResourceManager.GetString("_D132", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D133() As String
            Get
                Return ResourceManager.GetString("_D133", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D134() As String
            Get
                Return ResourceManager.GetString("_D134", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D135() As String
            Get
                Return ResourceManager.GetString("_D135", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D136() As String
            Get
                Return ResourceManager.GetString("_D136", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D137() As String
            Get
                Return ResourceManager.GetString("_D137", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D138() As String
            Get
                Return ResourceManager.GetString("_D138", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D139() As String
            Get
                Return ResourceManager.GetString("_D139", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D140() As String
            Get
                Return ResourceManager.GetString("_D140", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D141() As String
            Get
                Return ResourceManager.GetString("_D141", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D142() As String
            Get
                Return ResourceManager.GetString("_D142", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D143() As String
            Get
                Return ResourceManager.GetString("_D143", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D144() As String
            Get
                Return ResourceManager.GetString("_D144", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D145() As String
            Get
                Return ResourceManager.GetString("_D145", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D146() As String
            Get
                Return ResourceManager.GetString("_D146", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D147() As String
            Get
                Return ResourceManager.GetString("_D147", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D148() As String
            Get
                Return ResourceManager.GetString("_D148", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D149() As String
            Get
                Return ResourceManager.GetString("_D149", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D150() As String
            Get
                Return ResourceManager.GetString("_D150", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D151() As String
            Get
                Return ResourceManager.GetString("_D151", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D152() As String
            Get
                Return ResourceManager.GetString("_D152", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D153() As String
            Get
                Return ResourceManager.GetString("_D153", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D154() As String
            Get
                Return ResourceManager.GetString("_D154", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D155() As String
            Get
                Return ResourceManager.GetString("_D155", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D156() As String
            Get
                Return ResourceManager.GetString("_D156", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D157() As String
            Get
                Return ResourceManager.GetString("_D157", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D158() As String
            Get
                Return ResourceManager.GetString("_D158", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D159() As String
            Get
                Return ResourceManager.GetString("_D159", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D160() As String
            Get
                Return ResourceManager.GetString("_D160", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D161() As String
            Get
                Return ResourceManager.GetString("_D161", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D162() As String
            Get
                Return ResourceManager.GetString("_D162", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D163() As String
            Get
                Return ResourceManager.GetString("_D163", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D164() As String
            Get
                Return ResourceManager.GetString("_D164", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D165() As String
            Get
                Return ResourceManager.GetString("_D165", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D166() As String
            Get
                Return ResourceManager.GetString("_D166", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D167() As String
            Get
                Return ResourceManager.GetString("_D167", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D168() As String
            Get
                Return ResourceManager.GetString("_D168", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D169() As String
            Get
                Return ResourceManager.GetString("_D169", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D170() As String
            Get
                Return ResourceManager.GetString("_D170", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D171() As String
            Get
                Return ResourceManager.GetString("_D171", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D172() As String
            Get
                Return ResourceManager.GetString("_D172", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D173() As String
            Get
                Return ResourceManager.GetString("_D173", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D174() As String
            Get
                Return ResourceManager.GetString("_D174", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D175() As String
            Get
                Return ResourceManager.GetString("_D175", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D176() As String
            Get
                Return ResourceManager.GetString("_D176", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D177() As String
            Get
                Return ResourceManager.GetString("_D177", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D178() As String
            Get
                Return ResourceManager.GetString("_D178", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D179() As String
            Get
                Return ResourceManager.GetString("_D179", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D180() As String
            Get
                Return ResourceManager.GetString("_D180", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D181() As String
            Get
                Return ResourceManager.GetString("_D181", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D182() As String
            Get
                Return ResourceManager.GetString("_D182", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D183() As String
            Get
                Return ResourceManager.GetString("_D183", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D184() As String
            Get
                Return ResourceManager.GetString("_D184", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D185() As String
            Get
                Return ResourceManager.GetString("_D185", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D186() As String
            Get
                Return ResourceManager.GetString("_D186", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D187() As String
            Get
                Return ResourceManager.GetString("_D187", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D188() As String
            Get
                Return ResourceManager.GetString("_D188", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D189() As String
            Get
                Return ResourceManager.GetString("_D189", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D190() As String
            Get
                Return ResourceManager.GetString("_D190", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D191() As String
            Get
                Return ResourceManager.GetString("_D191", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D192() As String
            Get
                Return ResourceManager.GetString("_D192", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D193() As String
            Get
                Return ResourceManager.GetString("_D193", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D194() As String
            Get
                Return ResourceManager.GetString("_D194", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D195() As String
            Get
                Return ResourceManager.GetString("_D195", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D196() As String
            Get
                Return ResourceManager.GetString("_D196", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D197() As String
            Get
                Return ResourceManager.GetString("_D197", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D198() As String
            Get
                Return ResourceManager.GetString("_D198", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D199() As String
            Get
                Return ResourceManager.GetString("_D199", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D200() As String
            Get
                Return ResourceManager.GetString("_D200", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D201() As String
            Get
                Return ResourceManager.GetString("_D201", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D202() As String
            Get
                Return ResourceManager.GetString("_D202", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D203() As String
            Get
                Return ResourceManager.GetString("_D203", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D204() As String
            Get
                Return ResourceManager.GetString("_D204", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D205() As String
            Get
                Return ResourceManager.GetString("_D205", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.String 类型的本地化字符串。
        '''</summary>
        Friend Shared ReadOnly Property _D206() As String
            Get
                Return ResourceManager.GetString("_D206", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
