Namespace My.Resources.text

    '''<summary>
    '''  A strongly typed resource class for looking up localized strings and pictures.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class LocalizableOpen

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WebElement.LocalizableOpen", GetType(LocalizableOpen).Assembly)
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

        Friend Shared ReadOnly Property _0123() As String
            Get
                Return ResourceManager.GetString("_0123", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0126() As String
            Get
                Return ResourceManager.GetString("_0126", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0206() As String
            Get
                Return ResourceManager.GetString("_0206", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _0311() As String
            Get
                Return ResourceManager.GetString("_0311", resourceCulture)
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
    End Class
End Namespace
