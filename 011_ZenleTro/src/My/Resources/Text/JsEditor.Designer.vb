Namespace My.Resources.Text
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class JsEditor
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.JsEditor", GetType(JsEditor).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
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
        
        Friend Shared ReadOnly Property _001() As String
            Get
                Return ResourceManager.GetString("_001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _004() As String
            Get
                Return ResourceManager.GetString("_004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _005() As String
            Get
                Return ResourceManager.GetString("_005", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _006() As String
            Get
                Return ResourceManager.GetString("_006", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _007() As String
            Get
                Return ResourceManager.GetString("_007", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _008() As String
            Get
                Return ResourceManager.GetString("_008", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _009() As String
            Get
                Return ResourceManager.GetString("_009", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _010() As String
            Get
                Return ResourceManager.GetString("_010", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _011() As String
            Get
                Return ResourceManager.GetString("_011", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _012() As String
            Get
                Return ResourceManager.GetString("_012", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _013() As String
            Get
                Return ResourceManager.GetString("_013", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _014() As String
            Get
                Return ResourceManager.GetString("_014", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _015() As String
            Get
                Return ResourceManager.GetString("_015", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _016() As String
            Get
                Return ResourceManager.GetString("_016", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _017() As String
            Get
                Return ResourceManager.GetString("_017", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _018() As String
            Get
                Return ResourceManager.GetString("_018", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _019() As String
            Get
                Return ResourceManager.GetString("_019", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _020() As String
            Get
                Return ResourceManager.GetString("_020", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _021() As String
            Get
                Return ResourceManager.GetString("_021", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _022() As String
            Get
                Return ResourceManager.GetString("_022", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _023() As String
            Get
                Return ResourceManager.GetString("_023", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _024() As String
            Get
                Return ResourceManager.GetString("_024", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _025() As String
            Get
                Return ResourceManager.GetString("_025", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _026() As String
            Get
                Return ResourceManager.GetString("_026", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _027() As String
            Get
                Return ResourceManager.GetString("_027", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _028() As String
            Get
                Return ResourceManager.GetString("_028", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _029() As String
            Get
                Return ResourceManager.GetString("_029", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _030() As String
            Get
                Return ResourceManager.GetString("_030", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _031() As String
            Get
                Return ResourceManager.GetString("_031", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _032() As String
            Get
                Return ResourceManager.GetString("_032", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _033() As String
            Get
                Return ResourceManager.GetString("_033", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _034() As String
            Get
                Return ResourceManager.GetString("_034", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
