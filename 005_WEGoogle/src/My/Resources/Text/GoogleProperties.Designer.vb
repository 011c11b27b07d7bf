Namespace My.Resources.Text

    '''<summary>
    '''  A strongly typed resource class for looking up localized strings and pictures.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class GoogleProperties

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WEGoogle.GoogleProperties", GetType(GoogleProperties).Assembly)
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

        Friend Shared ReadOnly Property _GM001() As String
            Get
                Return ResourceManager.GetString("_GM001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _GM002() As String
            Get
                Return ResourceManager.GetString("_GM002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _GA001() As String
            Get
                Return ResourceManager.GetString("_GA001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _GA002() As String
            Get
                Return ResourceManager.GetString("_GA002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _GA003() As String
            Get
                Return ResourceManager.GetString("_GA003", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _N001() As String
            Get
                Return ResourceManager.GetString("_N001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _D001() As String
            Get
                Return ResourceManager.GetString("_D001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _D002() As String
            Get
                Return ResourceManager.GetString("_D002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _01() As String
            Get
                Return ResourceManager.GetString("_01", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _02() As String
            Get
                Return ResourceManager.GetString("_02", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _03() As String
            Get
                Return ResourceManager.GetString("_03", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _04() As String
            Get
                Return ResourceManager.GetString("_04", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _05() As String
            Get
                Return ResourceManager.GetString("_05", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
