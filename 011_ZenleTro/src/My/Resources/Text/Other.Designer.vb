Namespace My.Resources.Text

    '''<summary>
    '''  一個強型別的資源類別，用於查詢當地語系化的字串 等等...
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Other

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  傳回這個類別使用的快取的 ResourceManager 執行個體。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.Other", GetType(Other).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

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

        Friend Shared ReadOnly Property _0003() As String
            Get
                Return ResourceManager.GetString("_0003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0004() As String
            Get
                Return ResourceManager.GetString("_0004", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0005() As String
            Get
                Return ResourceManager.GetString("_0005", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0006() As String
            Get
                Return ResourceManager.GetString("_0006", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0007() As String
            Get
                Return ResourceManager.GetString("_0007", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0008() As String
            Get
                Return ResourceManager.GetString("_0008", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0009() As String
            Get
                Return ResourceManager.GetString("_0009", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0010() As String
            Get
                Return ResourceManager.GetString("_0010", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0011() As String
            Get
                Return ResourceManager.GetString("_0011", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0012() As String
            Get
                Return ResourceManager.GetString("_0012", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0013() As String
            Get
                Return ResourceManager.GetString("_0013", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0014() As String
            Get
                Return ResourceManager.GetString("_0014", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0015() As String
            Get
                Return ResourceManager.GetString("_0015", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0016() As String
            Get
                Return ResourceManager.GetString("_0016", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0017() As String
            Get
                Return ResourceManager.GetString("_0017", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0018() As String
            Get
                Return ResourceManager.GetString("_0018", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0019() As String
            Get
                Return ResourceManager.GetString("_0019", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0020() As String
            Get
                Return ResourceManager.GetString("_0020", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0021() As String
            Get
                Return ResourceManager.GetString("_0021", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0022() As String
            Get
                Return ResourceManager.GetString("_0022", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0023() As String
            Get
                Return ResourceManager.GetString("_0023", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0024() As String
            Get
                Return ResourceManager.GetString("_0024", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0025() As String
            Get
                Return ResourceManager.GetString("_0025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0026() As String
            Get
                Return ResourceManager.GetString("_0026", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0027() As String
            Get
                Return ResourceManager.GetString("_0027", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0028() As String
            Get
                Return ResourceManager.GetString("_0028", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0029() As String
            Get
                Return ResourceManager.GetString("_0029", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0030() As String
            Get
                Return ResourceManager.GetString("_0030", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0031() As String
            Get
                Return ResourceManager.GetString("_0031", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0032() As String
            Get
                Return ResourceManager.GetString("_0032", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0033() As String
            Get
                Return ResourceManager.GetString("_0033", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0034() As String
            Get
                Return ResourceManager.GetString("_0034", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0035() As String
            Get
                Return ResourceManager.GetString("_0035", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0036() As String
            Get
                Return ResourceManager.GetString("_0036", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0037() As String
            Get
                Return ResourceManager.GetString("_0037", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0038() As String
            Get
                Return ResourceManager.GetString("_0038", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0039() As String
            Get
                Return ResourceManager.GetString("_0039", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0040() As String
            Get
                Return ResourceManager.GetString("_0040", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0041() As String
            Get
                Return ResourceManager.GetString("_0041", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0042() As String
            Get
                Return ResourceManager.GetString("_0042", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0043() As String
            Get
                Return ResourceManager.GetString("_0043", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0044() As String
            Get
                Return ResourceManager.GetString("_0044", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0045() As String
            Get
                Return ResourceManager.GetString("_0045", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0046() As String
            Get
                Return ResourceManager.GetString("_0046", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0047() As String
            Get
                Return ResourceManager.GetString("_0047", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0048() As String
            Get
                Return ResourceManager.GetString("_0048", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0049() As String
            Get
                Return ResourceManager.GetString("_0049", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0050() As String
            Get
                Return ResourceManager.GetString("_0050", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0051() As String
            Get
                Return ResourceManager.GetString("_0051", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0052() As String
            Get
                Return ResourceManager.GetString("_0052", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0053() As String
            Get
                Return ResourceManager.GetString("_0053", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0054() As String
            Get
                Return ResourceManager.GetString("_0054", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0055() As String
            Get
                Return ResourceManager.GetString("_0055", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0056() As String
            Get
                Return ResourceManager.GetString("_0056", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0057() As String
            Get
                Return ResourceManager.GetString("_0057", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0058() As String
            Get
                Return ResourceManager.GetString("_0058", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0059() As String
            Get
                Return ResourceManager.GetString("_0059", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0060() As String
            Get
                Return ResourceManager.GetString("_0060", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0061() As String
            Get
                Return ResourceManager.GetString("_0061", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0062() As String
            Get
                Return ResourceManager.GetString("_0062", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0063() As String
            Get
                Return ResourceManager.GetString("_0063", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0064() As String
            Get
                Return ResourceManager.GetString("_0064", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0065() As String
            Get
                Return ResourceManager.GetString("_0065", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0066() As String
            Get
                Return ResourceManager.GetString("_0066", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0067() As String
            Get
                Return ResourceManager.GetString("_0067", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0068() As String
            Get
                Return ResourceManager.GetString("_0068", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0069() As String
            Get
                Return ResourceManager.GetString("_0069", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0070() As String
            Get
                Return ResourceManager.GetString("_0070", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0071() As String
            Get
                Return ResourceManager.GetString("_0071", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0072() As String
            Get
                Return ResourceManager.GetString("_0072", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0073() As String
            Get
                Return ResourceManager.GetString("_0073", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0074() As String
            Get
                Return ResourceManager.GetString("_0074", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0075() As String
            Get
                Return ResourceManager.GetString("_0075", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0076() As String
            Get
                Return ResourceManager.GetString("_0076", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0077() As String
            Get
                Return ResourceManager.GetString("_0077", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0078() As String
            Get
                Return ResourceManager.GetString("_0078", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0079() As String
            Get
                Return ResourceManager.GetString("_0079", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0080() As String
            Get
                Return ResourceManager.GetString("_0080", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0081() As String
            Get
                Return ResourceManager.GetString("_0081", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0082() As String
            Get
                Return ResourceManager.GetString("_0082", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0083() As String
            Get
                Return ResourceManager.GetString("_0083", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0084() As String
            Get
                Return ResourceManager.GetString("_0084", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0085() As String
            Get
                Return ResourceManager.GetString("_0085", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0086() As String
            Get
                Return ResourceManager.GetString("_0086", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0087() As String
            Get
                Return ResourceManager.GetString("_0087", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0088() As String
            Get
                Return ResourceManager.GetString("_0088", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0089() As String
            Get
                Return ResourceManager.GetString("_0089", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0090() As String
            Get
                Return ResourceManager.GetString("_0090", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0091() As String
            Get
                Return ResourceManager.GetString("_0091", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0092() As String
            Get
                Return ResourceManager.GetString("_0092", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0093() As String
            Get
                Return ResourceManager.GetString("_0093", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0094() As String
            Get
                Return ResourceManager.GetString("_0094", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0095() As String
            Get
                Return ResourceManager.GetString("_0095", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0096() As String
            Get
                Return ResourceManager.GetString("_0096", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0097() As String
            Get
                Return ResourceManager.GetString("_0097", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0098() As String
            Get
                Return ResourceManager.GetString("_0098", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0099() As String
            Get
                Return ResourceManager.GetString("_0099", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0100() As String
            Get
                Return ResourceManager.GetString("_0100", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0101() As String
            Get
                Return ResourceManager.GetString("_0101", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0102() As String
            Get
                Return ResourceManager.GetString("_0102", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0103() As String
            Get
                Return ResourceManager.GetString("_0103", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0104() As String
            Get
                Return ResourceManager.GetString("_0104", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0105() As String
            Get
                Return ResourceManager.GetString("_0105", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0106() As String
            Get
                Return ResourceManager.GetString("_0106", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0107() As String
            Get
                Return ResourceManager.GetString("_0107", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0108() As String
            Get
                Return ResourceManager.GetString("_0108", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0109() As String
            Get
                Return ResourceManager.GetString("_0109", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0110() As String
            Get
                Return ResourceManager.GetString("_0110", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0111() As String
            Get
                Return ResourceManager.GetString("_0111", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0112() As String
            Get
                Return ResourceManager.GetString("_0112", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0113() As String
            Get
                Return ResourceManager.GetString("_0113", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0114() As String
            Get
                Return ResourceManager.GetString("_0114", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0115() As String
            Get
                Return ResourceManager.GetString("_0115", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0116() As String
            Get
                Return ResourceManager.GetString("_0116", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0117() As String
            Get
                Return ResourceManager.GetString("_0117", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0118() As String
            Get
                Return ResourceManager.GetString("_0118", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0119() As String
            Get
                Return ResourceManager.GetString("_0119", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0120() As String
            Get
                Return ResourceManager.GetString("_0120", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0121() As String
            Get
                Return ResourceManager.GetString("_0121", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0122() As String
            Get
                Return ResourceManager.GetString("_0122", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0123() As String
            Get
                Return ResourceManager.GetString("_0123", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0124() As String
            Get
                Return ResourceManager.GetString("_0124", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0125() As String
            Get
                Return ResourceManager.GetString("_0125", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0126() As String
            Get
                Return ResourceManager.GetString("_0126", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0127() As String
            Get
                Return ResourceManager.GetString("_0127", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0128() As String
            Get
                Return ResourceManager.GetString("_0128", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0129() As String
            Get
                Return ResourceManager.GetString("_0129", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0130() As String
            Get
                Return ResourceManager.GetString("_0130", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0131() As String
            Get
                Return ResourceManager.GetString("_0131", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0132() As String
            Get
                Return ResourceManager.GetString("_0132", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0133() As String
            Get
                Return ResourceManager.GetString("_0133", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0134() As String
            Get
                Return ResourceManager.GetString("_0134", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0135() As String
            Get
                Return ResourceManager.GetString("_0135", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0136() As String
            Get
                Return ResourceManager.GetString("_0136", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0137() As String
            Get
                Return ResourceManager.GetString("_0137", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0138() As String
            Get
                Return ResourceManager.GetString("_0138", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0139() As String
            Get
                Return ResourceManager.GetString("_0139", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0140() As String
            Get
                Return ResourceManager.GetString("_0140", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0141() As String
            Get
                Return ResourceManager.GetString("_0141", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0142() As String
            Get
                Return ResourceManager.GetString("_0142", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0143() As String
            Get
                Return ResourceManager.GetString("_0143", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0144() As String
            Get
                Return ResourceManager.GetString("_0144", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0145() As String
            Get
                Return ResourceManager.GetString("_0145", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0146() As String
            Get
                Return ResourceManager.GetString("_0146", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0147() As String
            Get
                Return ResourceManager.GetString("_0147", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0148() As String
            Get
                Return ResourceManager.GetString("_0148", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0149() As String
            Get
                Return ResourceManager.GetString("_0149", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0150() As String
            Get
                Return ResourceManager.GetString("_0150", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0151() As String
            Get
                Return ResourceManager.GetString("_0151", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0152() As String
            Get
                Return ResourceManager.GetString("_0152", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0153() As String
            Get
                Return ResourceManager.GetString("_0153", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0154() As String
            Get
                Return ResourceManager.GetString("_0154", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0155() As String
            Get
                Return ResourceManager.GetString("_0155", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0156() As String
            Get
                Return ResourceManager.GetString("_0156", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0157() As String
            Get
                Return ResourceManager.GetString("_0157", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0158() As String
            Get
                Return ResourceManager.GetString("_0158", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0159() As String
            Get
                Return ResourceManager.GetString("_0159", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0160() As String
            Get
                Return ResourceManager.GetString("_0160", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0161() As String
            Get
                Return ResourceManager.GetString("_0161", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0162() As String
            Get
                Return ResourceManager.GetString("_0162", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0163() As String
            Get
                Return ResourceManager.GetString("_0163", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0164() As String
            Get
                Return ResourceManager.GetString("_0164", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0165() As String
            Get
                Return ResourceManager.GetString("_0165", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0166() As String
            Get
                Return ResourceManager.GetString("_0166", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0167() As String
            Get
                Return ResourceManager.GetString("_0167", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0168() As String
            Get
                Return ResourceManager.GetString("_0168", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0169() As String
            Get
                Return ResourceManager.GetString("_0169", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0170() As String
            Get
                Return ResourceManager.GetString("_0170", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0171() As String
            Get
                Return ResourceManager.GetString("_0171", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0172() As String
            Get
                Return ResourceManager.GetString("_0172", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0173() As String
            Get
                Return ResourceManager.GetString("_0173", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0174() As String
            Get
                Return ResourceManager.GetString("_0174", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0175() As String
            Get
                Return ResourceManager.GetString("_0175", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0176() As String
            Get
                Return ResourceManager.GetString("_0176", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0177() As String
            Get
                Return ResourceManager.GetString("_0177", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0178() As String
            Get
                Return ResourceManager.GetString("_0178", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0179() As String
            Get
                Return ResourceManager.GetString("_0179", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0180() As String
            Get
                Return ResourceManager.GetString("_0180", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0181() As String
            Get
                Return ResourceManager.GetString("_0181", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0182() As String
            Get
                Return ResourceManager.GetString("_0182", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0183() As String
            Get
                Return ResourceManager.GetString("_0183", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0184() As String
            Get
                Return ResourceManager.GetString("_0184", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0185() As String
            Get
                Return ResourceManager.GetString("_0185", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0186() As String
            Get
                Return ResourceManager.GetString("_0186", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0187() As String
            Get
                Return ResourceManager.GetString("_0187", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0188() As String
            Get
                Return ResourceManager.GetString("_0188", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0189() As String
            Get
                Return ResourceManager.GetString("_0189", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0190() As String
            Get
                Return ResourceManager.GetString("_0190", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0191() As String
            Get
                Return ResourceManager.GetString("_0191", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0192() As String
            Get
                Return ResourceManager.GetString("_0192", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0193() As String
            Get
                Return ResourceManager.GetString("_0193", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0194() As String
            Get
                Return ResourceManager.GetString("_0194", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0195() As String
            Get
                Return ResourceManager.GetString("_0195", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0196() As String
            Get
                Return ResourceManager.GetString("_0196", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0197() As String
            Get
                Return ResourceManager.GetString("_0197", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0198() As String
            Get
                Return ResourceManager.GetString("_0198", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0199() As String
            Get
                Return ResourceManager.GetString("_0199", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0200() As String
            Get
                Return ResourceManager.GetString("_0200", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0201() As String
            Get
                Return ResourceManager.GetString("_0201", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0202() As String
            Get
                Return ResourceManager.GetString("_0202", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0203() As String
            Get
                Return ResourceManager.GetString("_0203", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0204() As String
            Get
                Return ResourceManager.GetString("_0204", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0205() As String
            Get
                Return ResourceManager.GetString("_0205", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0206() As String
            Get
                Return ResourceManager.GetString("_0206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0207() As String
            Get
                Return ResourceManager.GetString("_0207", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0208() As String
            Get
                Return ResourceManager.GetString("_0208", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0209() As String
            Get
                Return ResourceManager.GetString("_0209", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0210() As String
            Get
                Return ResourceManager.GetString("_0210", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0211() As String
            Get
                Return ResourceManager.GetString("_0211", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0212() As String
            Get
                Return ResourceManager.GetString("_0212", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0213() As String
            Get
                Return ResourceManager.GetString("_0213", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0214() As String
            Get
                Return ResourceManager.GetString("_0214", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0215() As String
            Get
                Return ResourceManager.GetString("_0215", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0216() As String
            Get
                Return ResourceManager.GetString("_0216", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0217() As String
            Get
                Return ResourceManager.GetString("_0217", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0218() As String
            Get
                Return ResourceManager.GetString("_0218", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0219() As String
            Get
                Return ResourceManager.GetString("_0219", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0220() As String
            Get
                Return ResourceManager.GetString("_0220", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0221() As String
            Get
                Return ResourceManager.GetString("_0221", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0222() As String
            Get
                Return ResourceManager.GetString("_0222", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0223() As String
            Get
                Return ResourceManager.GetString("_0223", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0224() As String
            Get
                Return ResourceManager.GetString("_0224", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0225() As String
            Get
                Return ResourceManager.GetString("_0225", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0226() As String
            Get
                Return ResourceManager.GetString("_0226", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0227() As String
            Get
                Return ResourceManager.GetString("_0227", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0228() As String
            Get
                Return ResourceManager.GetString("_0228", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0229() As String
            Get
                Return ResourceManager.GetString("_0229", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0230() As String
            Get
                Return ResourceManager.GetString("_0230", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0231() As String
            Get
                Return ResourceManager.GetString("_0231", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0232() As String
            Get
                Return ResourceManager.GetString("_0232", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0233() As String
            Get
                Return ResourceManager.GetString("_0233", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0234() As String
            Get
                Return ResourceManager.GetString("_0234", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0235() As String
            Get
                Return ResourceManager.GetString("_0235", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0236() As String
            Get
                Return ResourceManager.GetString("_0236", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0237() As String
            Get
                Return ResourceManager.GetString("_0237", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0238() As String
            Get
                Return ResourceManager.GetString("_0238", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0239() As String
            Get
                Return ResourceManager.GetString("_0239", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0240() As String
            Get
                Return ResourceManager.GetString("_0240", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0241() As String
            Get
                Return ResourceManager.GetString("_0241", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0242() As String
            Get
                Return ResourceManager.GetString("_0242", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0243() As String
            Get
                Return ResourceManager.GetString("_0243", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0244() As String
            Get
                Return ResourceManager.GetString("_0244", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0245() As String
            Get
                Return ResourceManager.GetString("_0245", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0246() As String
            Get
                Return ResourceManager.GetString("_0246", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0247() As String
            Get
                Return ResourceManager.GetString("_0247", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0248() As String
            Get
                Return ResourceManager.GetString("_0248", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0249() As String
            Get
                Return ResourceManager.GetString("_0249", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0250() As String
            Get
                Return ResourceManager.GetString("_0250", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0251() As String
            Get
                Return ResourceManager.GetString("_0251", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0252() As String
            Get
                Return ResourceManager.GetString("_0252", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0253() As String
            Get
                Return ResourceManager.GetString("_0253", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0254() As String
            Get
                Return ResourceManager.GetString("_0254", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0255() As String
            Get
                Return ResourceManager.GetString("_0255", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0256() As String
            Get
                Return ResourceManager.GetString("_0256", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0257() As String
            Get
                Return ResourceManager.GetString("_0257", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0258() As String
            Get
                Return ResourceManager.GetString("_0258", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0259() As String
            Get
                Return ResourceManager.GetString("_0259", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0260() As String
            Get
                Return ResourceManager.GetString("_0260", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0261() As String
            Get
                Return ResourceManager.GetString("_0261", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0262() As String
            Get
                Return ResourceManager.GetString("_0262", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0263() As String
            Get
                Return ResourceManager.GetString("_0263", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0264() As String
            Get
                Return ResourceManager.GetString("_0264", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0265() As String
            Get
                Return ResourceManager.GetString("_0265", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0266() As String
            Get
                Return ResourceManager.GetString("_0266", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0267() As String
            Get
                Return ResourceManager.GetString("_0267", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0268() As String
            Get
                Return ResourceManager.GetString("_0268", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0269() As String
            Get
                Return ResourceManager.GetString("_0269", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0270() As String
            Get
                Return ResourceManager.GetString("_0270", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0271() As String
            Get
                Return ResourceManager.GetString("_0271", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0272() As String
            Get
                Return ResourceManager.GetString("_0272", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0273() As String
            Get
                Return ResourceManager.GetString("_0273", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0274() As String
            Get
                Return ResourceManager.GetString("_0274", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0275() As String
            Get
                Return ResourceManager.GetString("_0275", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0276() As String
            Get
                Return ResourceManager.GetString("_0276", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0277() As String
            Get
                Return ResourceManager.GetString("_0277", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0278() As String
            Get
                Return ResourceManager.GetString("_0278", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0279() As String
            Get
                Return ResourceManager.GetString("_0279", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0280() As String
            Get
                Return ResourceManager.GetString("_0280", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0281() As String
            Get
                Return ResourceManager.GetString("_0281", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0282() As String
            Get
                Return ResourceManager.GetString("_0282", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0283() As String
            Get
                Return ResourceManager.GetString("_0283", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0284() As String
            Get
                Return ResourceManager.GetString("_0284", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0285() As String
            Get
                Return ResourceManager.GetString("_0285", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0286() As String
            Get
                Return ResourceManager.GetString("_0286", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0287() As String
            Get
                Return ResourceManager.GetString("_0287", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0288() As String
            Get
                Return ResourceManager.GetString("_0288", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0289() As String
            Get
                Return ResourceManager.GetString("_0289", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0290() As String
            Get
                Return ResourceManager.GetString("_0290", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0291() As String
            Get
                Return ResourceManager.GetString("_0291", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0292() As String
            Get
                Return ResourceManager.GetString("_0292", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0293() As String
            Get
                Return ResourceManager.GetString("_0293", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0294() As String
            Get
                Return ResourceManager.GetString("_0294", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0295() As String
            Get
                Return ResourceManager.GetString("_0295", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0296() As String
            Get
                Return ResourceManager.GetString("_0296", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0297() As String
            Get
                Return ResourceManager.GetString("_0297", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0298() As String
            Get
                Return ResourceManager.GetString("_0298", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0299() As String
            Get
                Return ResourceManager.GetString("_0299", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0300() As String
            Get
                Return ResourceManager.GetString("_0300", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0301() As String
            Get
                Return ResourceManager.GetString("_0301", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0302() As String
            Get
                Return ResourceManager.GetString("_0302", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0303() As String
            Get
                Return ResourceManager.GetString("_0303", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0304() As String
            Get
                Return ResourceManager.GetString("_0304", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0305() As String
            Get
                Return ResourceManager.GetString("_0305", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0306() As String
            Get
                Return ResourceManager.GetString("_0306", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0307() As String
            Get
                Return ResourceManager.GetString("_0307", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0308() As String
            Get
                Return ResourceManager.GetString("_0308", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0309() As String
            Get
                Return ResourceManager.GetString("_0309", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0310() As String
            Get
                Return ResourceManager.GetString("_0310", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0311() As String
            Get
                Return ResourceManager.GetString("_0311", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0312() As String
            Get
                Return ResourceManager.GetString("_0312", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0313() As String
            Get
                Return ResourceManager.GetString("_0313", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0314() As String
            Get
                Return ResourceManager.GetString("_0314", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0315() As String
            Get
                Return ResourceManager.GetString("_0315", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0316() As String
            Get
                Return ResourceManager.GetString("_0316", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0317() As String
            Get
                Return ResourceManager.GetString("_0317", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0318() As String
            Get
                Return ResourceManager.GetString("_0318", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0319() As String
            Get
                Return ResourceManager.GetString("_0319", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0320() As String
            Get
                Return ResourceManager.GetString("_0320", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0321() As String
            Get
                Return ResourceManager.GetString("_0321", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0322() As String
            Get
                Return ResourceManager.GetString("_0322", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0323() As String
            Get
                Return ResourceManager.GetString("_0323", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0324() As String
            Get
                Return ResourceManager.GetString("_0324", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0325() As String
            Get
                Return ResourceManager.GetString("_0325", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0326() As String
            Get
                Return ResourceManager.GetString("_0326", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0327() As String
            Get
                Return ResourceManager.GetString("_0327", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0328() As String
            Get
                Return ResourceManager.GetString("_0328", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0329() As String
            Get
                Return ResourceManager.GetString("_0329", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0330() As String
            Get
                Return ResourceManager.GetString("_0330", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0331() As String
            Get
                Return ResourceManager.GetString("_0331", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0332() As String
            Get
                Return ResourceManager.GetString("_0332", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0333() As String
            Get
                Return ResourceManager.GetString("_0333", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0334() As String
            Get
                Return ResourceManager.GetString("_0334", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0335() As String
            Get
                Return ResourceManager.GetString("_0335", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0336() As String
            Get
                Return ResourceManager.GetString("_0336", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0337() As String
            Get
                Return ResourceManager.GetString("_0337", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0338() As String
            Get
                Return ResourceManager.GetString("_0338", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0339() As String
            Get
                Return ResourceManager.GetString("_0339", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0340() As String
            Get
                Return ResourceManager.GetString("_0340", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0341() As String
            Get
                Return ResourceManager.GetString("_0341", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0342() As String
            Get
                Return ResourceManager.GetString("_0342", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0343() As String
            Get
                Return ResourceManager.GetString("_0343", resourceCulture)
            End Get
        End Property

    End Class
End Namespace
