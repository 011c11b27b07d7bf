Namespace My.Resources.Text
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class TooltipFix
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.TooltipFix", GetType(TooltipFix).Assembly)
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
        
        Friend Shared ReadOnly Property _0001() As String
            Get
                Return ResourceManager.GetString("_0001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AdminLang_ToolTipItem1_Text() As String
            Get
                Return ResourceManager.GetString("AdminLang_ToolTipItem1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property AdminLang_ToolTipTitleItem1_Text() As String
            Get
                Return ResourceManager.GetString("AdminLang_ToolTipTitleItem1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ElementMap_ToolTipItem1_Text() As String
            Get
                Return ResourceManager.GetString("ElementMap_ToolTipItem1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ElementMap_ToolTipItem2_Text() As String
            Get
                Return ResourceManager.GetString("ElementMap_ToolTipItem2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ElementMap_ToolTipItem3_Text() As String
            Get
                Return ResourceManager.GetString("ElementMap_ToolTipItem3_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ElementMap_ToolTipItem4_Text() As String
            Get
                Return ResourceManager.GetString("ElementMap_ToolTipItem4_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ElementMap_ToolTipItem5_Text() As String
            Get
                Return ResourceManager.GetString("ElementMap_ToolTipItem5_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ElementMap_ToolTipTitleItem1_Text() As String
            Get
                Return ResourceManager.GetString("ElementMap_ToolTipTitleItem1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ElementMap_ToolTipTitleItem2_Text() As String
            Get
                Return ResourceManager.GetString("ElementMap_ToolTipTitleItem2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ElementMap_ToolTipTitleItem3_Text() As String
            Get
                Return ResourceManager.GetString("ElementMap_ToolTipTitleItem3_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ElementMap_ToolTipTitleItem4_Text() As String
            Get
                Return ResourceManager.GetString("ElementMap_ToolTipTitleItem4_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property ElementMap_ToolTipTitleItem5_Text() As String
            Get
                Return ResourceManager.GetString("ElementMap_ToolTipTitleItem5_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipItem1_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipItem1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipItem10_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipItem10_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipItem11_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipItem11_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipItem12_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipItem12_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipItem2_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipItem2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipItem3_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipItem3_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipItem4_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipItem4_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipItem5_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipItem5_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipItem8_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipItem8_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipItem9_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipItem9_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem1_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem1_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem10_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem10_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem11_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem11_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem12_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem12_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem13_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem13_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem14_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem14_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem15_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem15_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem2_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem2_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem3_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem3_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem4_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem4_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem5_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem5_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem6_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem6_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem7_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem7_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem8_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem8_Text", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SiteMap_ToolTipTitleItem9_Text() As String
            Get
                Return ResourceManager.GetString("SiteMap_ToolTipTitleItem9_Text", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
