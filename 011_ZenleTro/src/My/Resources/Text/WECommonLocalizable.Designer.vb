Option Strict On
Option Explicit On


Namespace My.Resources.Text

    '''<summary>
    '''  實体化此類別的強型別資源類別，用以查詢
    '''  當地語系化的字串等等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class WECommonLocalizable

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.WECommonLocalizable", GetType(WECommonLocalizable).Assembly)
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

        Friend Shared ReadOnly Property _0011a() As String
            Get
                Return ResourceManager.GetString("_0011a", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0012a() As String
            Get
                Return ResourceManager.GetString("_0012a", resourceCulture)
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

        Friend Shared ReadOnly Property _0114() As String
            Get
                Return ResourceManager.GetString("_0114", resourceCulture)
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

        Friend Shared ReadOnly Property _0123a() As String
            Get
                Return ResourceManager.GetString("_0123a", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0146a() As String
            Get
                Return ResourceManager.GetString("_0146a", resourceCulture)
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

        Friend Shared ReadOnly Property _0181() As String
            Get
                Return ResourceManager.GetString("_0181", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0189() As String
            Get
                Return ResourceManager.GetString("_0189", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
