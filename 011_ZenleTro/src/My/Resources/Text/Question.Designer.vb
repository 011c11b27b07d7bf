Option Strict On
Option Explicit On


Namespace My.Resources.Text

    '''<summary>
    '''  實体化此類別的強型別資源類別，用以查詢
    '''  當地語系化的字串等等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Question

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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.Question", GetType(Question).Assembly)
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

        Friend Shared ReadOnly Property _0037() As String
            Get
                Return ResourceManager.GetString("_0037", resourceCulture)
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
    End Class
End Namespace
