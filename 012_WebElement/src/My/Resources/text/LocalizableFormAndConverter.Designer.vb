Namespace My.Resources.text

    '''<summary>
    '''  A strongly typed resource class for looking up localized strings and pictures.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class LocalizableFormAndConverter

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WebElement.LocalizableFormAndConverter", GetType(LocalizableFormAndConverter).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property _0015() As String
            Get
                Return ResourceManager.GetString("_0015", resourceCulture)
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

        Friend Shared ReadOnly Property _0062() As String
            Get
                Return ResourceManager.GetString("_0062", resourceCulture)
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

        Friend Shared ReadOnly Property _0123() As String
            Get
                Return ResourceManager.GetString("_0123", resourceCulture)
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
    End Class
End Namespace
