Namespace My.Resources.Text

    '''<summary>
    '''  A strongly typed resource class for looking up localized strings and pictures.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class formAndConverter

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("WEGoogle.formAndConverter", GetType(formAndConverter).Assembly)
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

        Friend Shared ReadOnly Property _FC001() As String
            Get
                Return ResourceManager.GetString("_FC001", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _FC002() As String
            Get
                Return ResourceManager.GetString("_FC002", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property _FC003() As String
            Get
                Return ResourceManager.GetString("_FC003", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
