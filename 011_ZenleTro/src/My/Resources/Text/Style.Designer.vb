Option Strict On
Option Explicit On


Namespace My.Resources.Text

    '''<summary>
    '''  實体化此類別的強型別資源類別，用以查詢
    '''  當地語系化的字串等等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Style

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  傳回這個類別使用的快取的 ResourceManager 執行個體。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.Style", GetType(Style).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  覆寫目前執行緒的 CurrentUICulture 屬性，對象是所有
        '''  使用這個強型別資源類別的資源查閱。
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
    End Class
End Namespace
