Namespace My.Resources.Text
    
    '''<summary>
    '''  与类型一个返回本地化字符串的强类型资源类，等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class CoreToolTip
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  返回此类使用的缓存 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.CoreToolTip", GetType(CoreToolTip).Assembly)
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
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _001() As String
            Get
                Return ResourceManager.GetString("_001", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _002() As String
            Get
                Return ResourceManager.GetString("_002", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _003() As String
            Get
                Return ResourceManager.GetString("_003", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _004() As String
            Get
                Return ResourceManager.GetString("_004", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _005() As String
            Get
                Return ResourceManager.GetString("_005", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _006() As String
            Get
                Return ResourceManager.GetString("_006", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _007() As String
            Get
                Return ResourceManager.GetString("_007", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _008() As String
            Get
                Return ResourceManager.GetString("_008", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _009() As String
            Get
                Return ResourceManager.GetString("_009", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _010() As String
            Get
                Return ResourceManager.GetString("_010", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _011() As String
            Get
                Return ResourceManager.GetString("_011", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _012() As String
            Get
                Return ResourceManager.GetString("_012", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _013() As String
            Get
                Return ResourceManager.GetString("_013", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _014() As String
            Get
                Return ResourceManager.GetString("_014", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _015() As String
            Get
                Return ResourceManager.GetString("_015", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _016() As String
            Get
                Return ResourceManager.GetString("_016", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _017() As String
            Get
                Return ResourceManager.GetString("_017", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _018() As String
            Get
                Return ResourceManager.GetString("_018", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _019() As String
            Get
                Return ResourceManager.GetString("_019", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _020() As String
            Get
                Return ResourceManager.GetString("_020", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _021() As String
            Get
                Return ResourceManager.GetString("_021", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _022() As String
            Get
                Return ResourceManager.GetString("_022", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _023() As String
            Get
                Return ResourceManager.GetString("_023", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _024() As String
            Get
                Return ResourceManager.GetString("_024", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _025() As String
            Get
                Return ResourceManager.GetString("_025", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _026() As String
            Get
                Return ResourceManager.GetString("_026", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _027() As String
            Get
                Return ResourceManager.GetString("_027", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _028() As String
            Get
                Return ResourceManager.GetString("_028", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _029() As String
            Get
                Return ResourceManager.GetString("_029", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _030() As String
            Get
                Return ResourceManager.GetString("_030", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _031() As String
            Get
                Return ResourceManager.GetString("_031", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _033() As String
            Get
                Return ResourceManager.GetString("_033", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _035() As String
            Get
                Return ResourceManager.GetString("_035", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _037() As String
            Get
                Return ResourceManager.GetString("_037", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _039() As String
            Get
                Return ResourceManager.GetString("_039", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _041() As String
            Get
                Return ResourceManager.GetString("_041", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _043() As String
            Get
                Return ResourceManager.GetString("_043", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _045() As String
            Get
                Return ResourceManager.GetString("_045", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _047() As String
            Get
                Return ResourceManager.GetString("_047", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _049() As String
            Get
                Return ResourceManager.GetString("_049", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _051() As String
            Get
                Return ResourceManager.GetString("_051", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _052() As String
            Get
                Return ResourceManager.GetString("_052", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _055() As String
            Get
                Return ResourceManager.GetString("_055", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _056() As String
            Get
                Return ResourceManager.GetString("_056", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _057() As String
            Get
                Return ResourceManager.GetString("_057", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _058() As String
            Get
                Return ResourceManager.GetString("_058", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _059() As String
            Get
                Return ResourceManager.GetString("_059", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _060() As String
            Get
                Return ResourceManager.GetString("_060", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _061() As String
            Get
                Return ResourceManager.GetString("_061", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _062() As String
            Get
                Return ResourceManager.GetString("_062", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _063() As String
            Get
                Return ResourceManager.GetString("_063", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _064() As String
            Get
                Return ResourceManager.GetString("_064", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _065() As String
            Get
                Return ResourceManager.GetString("_065", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _066() As String
            Get
                Return ResourceManager.GetString("_066", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _067() As String
            Get
                Return ResourceManager.GetString("_067", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _068() As String
            Get
                Return ResourceManager.GetString("_068", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _069() As String
            Get
                Return ResourceManager.GetString("_069", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _070() As String
            Get
                Return ResourceManager.GetString("_070", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _071() As String
            Get
                Return ResourceManager.GetString("_071", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _072() As String
            Get
                Return ResourceManager.GetString("_072", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _075() As String
            Get
                Return ResourceManager.GetString("_075", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _076() As String
            Get
                Return ResourceManager.GetString("_076", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _077() As String
            Get
                Return ResourceManager.GetString("_077", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _078() As String
            Get
                Return ResourceManager.GetString("_078", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _079() As String
            Get
                Return ResourceManager.GetString("_079", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _080() As String
            Get
                Return ResourceManager.GetString("_080", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _081() As String
            Get
                Return ResourceManager.GetString("_081", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _082() As String
            Get
                Return ResourceManager.GetString("_082", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _083() As String
            Get
                Return ResourceManager.GetString("_083", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _084() As String
            Get
                Return ResourceManager.GetString("_084", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _085() As String
            Get
                Return ResourceManager.GetString("_085", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _086() As String
            Get
                Return ResourceManager.GetString("_086", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _087() As String
            Get
                Return ResourceManager.GetString("_087", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _088() As String
            Get
                Return ResourceManager.GetString("_088", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _089() As String
            Get
                Return ResourceManager.GetString("_089", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _090() As String
            Get
                Return ResourceManager.GetString("_090", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _091() As String
            Get
                Return ResourceManager.GetString("_091", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _092() As String
            Get
                Return ResourceManager.GetString("_092", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _093() As String
            Get
                Return ResourceManager.GetString("_093", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _094() As String
            Get
                Return ResourceManager.GetString("_094", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _095() As String
            Get
                Return ResourceManager.GetString("_095", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _096() As String
            Get
                Return ResourceManager.GetString("_096", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _097() As String
            Get
                Return ResourceManager.GetString("_097", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _098() As String
            Get
                Return ResourceManager.GetString("_098", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _099() As String
            Get
                Return ResourceManager.GetString("_099", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _100() As String
            Get
                Return ResourceManager.GetString("_100", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _101() As String
            Get
                Return ResourceManager.GetString("_101", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _102() As String
            Get
                Return ResourceManager.GetString("_102", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _103() As String
            Get
                Return ResourceManager.GetString("_103", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _104() As String
            Get
                Return ResourceManager.GetString("_104", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _105() As String
            Get
                Return ResourceManager.GetString("_105", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _106() As String
            Get
                Return ResourceManager.GetString("_106", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _107() As String
            Get
                Return ResourceManager.GetString("_107", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _108() As String
            Get
                Return ResourceManager.GetString("_108", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _109() As String
            Get
                Return ResourceManager.GetString("_109", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _110() As String
            Get
                Return ResourceManager.GetString("_110", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _111() As String
            Get
                Return ResourceManager.GetString("_111", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _112() As String
            Get
                Return ResourceManager.GetString("_112", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _113() As String
            Get
                Return ResourceManager.GetString("_113", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _114() As String
            Get
                Return ResourceManager.GetString("_114", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _115() As String
            Get
                Return ResourceManager.GetString("_115", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _116() As String
            Get
                Return ResourceManager.GetString("_116", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _117() As String
            Get
                Return ResourceManager.GetString("_117", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _118() As String
            Get
                Return ResourceManager.GetString("_118", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _119() As String
            Get
                Return ResourceManager.GetString("_119", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _120() As String
            Get
                Return ResourceManager.GetString("_120", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _121() As String
            Get
                Return ResourceManager.GetString("_121", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _122() As String
            Get
                Return ResourceManager.GetString("_122", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _123() As String
            Get
                Return ResourceManager.GetString("_123", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _124() As String
            Get
                Return ResourceManager.GetString("_124", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _125() As String
            Get
                Return ResourceManager.GetString("_125", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _126() As String
            Get
                Return ResourceManager.GetString("_126", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _127() As String
            Get
                Return ResourceManager.GetString("_127", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _128() As String
            Get
                Return ResourceManager.GetString("_128", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _129() As String
            Get
                Return ResourceManager.GetString("_129", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _130() As String
            Get
                Return ResourceManager.GetString("_130", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _131() As String
            Get
                Return ResourceManager.GetString("_131", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _132() As String
            Get
                Return ResourceManager.GetString("_132", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _133() As String
            Get
                Return ResourceManager.GetString("_133", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _134() As String
            Get
                Return ResourceManager.GetString("_134", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _135() As String
            Get
                Return ResourceManager.GetString("_135", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _136() As String
            Get
                Return ResourceManager.GetString("_136", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _137() As String
            Get
                Return ResourceManager.GetString("_137", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _138() As String
            Get
                Return ResourceManager.GetString("_138", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _139() As String
            Get
                Return ResourceManager.GetString("_139", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _140() As String
            Get
                Return ResourceManager.GetString("_140", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _141() As String
            Get
                Return ResourceManager.GetString("_141", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _142() As String
            Get
                Return ResourceManager.GetString("_142", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _143() As String
            Get
                Return ResourceManager.GetString("_143", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _144() As String
            Get
                Return ResourceManager.GetString("_144", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _145() As String
            Get
                Return ResourceManager.GetString("_145", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _146() As String
            Get
                Return ResourceManager.GetString("_146", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _147() As String
            Get
                Return ResourceManager.GetString("_147", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _148() As String
            Get
                Return ResourceManager.GetString("_148", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _149() As String
            Get
                Return ResourceManager.GetString("_149", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _150() As String
            Get
                Return ResourceManager.GetString("_150", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _151() As String
            Get
                Return ResourceManager.GetString("_151", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _152() As String
            Get
                Return ResourceManager.GetString("_152", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _153() As String
            Get
                Return ResourceManager.GetString("_153", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _154() As String
            Get
                Return ResourceManager.GetString("_154", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _155() As String
            Get
                Return ResourceManager.GetString("_155", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _156() As String
            Get
                Return ResourceManager.GetString("_156", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _157() As String
            Get
                Return ResourceManager.GetString("_157", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _158() As String
            Get
                Return ResourceManager.GetString("_158", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _159() As String
            Get
                Return ResourceManager.GetString("_159", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _160() As String
            Get
                Return ResourceManager.GetString("_160", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _161() As String
            Get
                Return ResourceManager.GetString("_161", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _162() As String
            Get
                Return ResourceManager.GetString("_162", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _163() As String
            Get
                Return ResourceManager.GetString("_163", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _164() As String
            Get
                Return ResourceManager.GetString("_164", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _165() As String
            Get
                Return ResourceManager.GetString("_165", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _166() As String
            Get
                Return ResourceManager.GetString("_166", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _167() As String
            Get
                Return ResourceManager.GetString("_167", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _168() As String
            Get
                Return ResourceManager.GetString("_168", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _169() As String
            Get
                Return ResourceManager.GetString("_169", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _170() As String
            Get
                Return ResourceManager.GetString("_170", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _171() As String
            Get
                Return ResourceManager.GetString("_171", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _172() As String
            Get
                Return ResourceManager.GetString("_172", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _173() As String
            Get
                Return ResourceManager.GetString("_173", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _174() As String
            Get
                Return ResourceManager.GetString("_174", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查找 本地化的字符串。
        '''</summary>
        Friend Shared ReadOnly Property _175() As String
            Get
                Return ResourceManager.GetString("_175", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
