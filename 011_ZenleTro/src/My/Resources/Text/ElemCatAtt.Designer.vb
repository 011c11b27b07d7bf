Namespace My.Resources.Text
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class ElemCatAtt
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.ElemCatAtt", GetType(ElemCatAtt).Assembly)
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
        
        Friend Shared ReadOnly Property _00() As String
            Get
                Return ResourceManager.GetString("_00", resourceCulture)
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
        
        Friend Shared ReadOnly Property S_01() As String
            Get
                Return ResourceManager.GetString("S_01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S_02() As String
            Get
                Return ResourceManager.GetString("S_02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S_03() As String
            Get
                Return ResourceManager.GetString("S_03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S_04() As String
            Get
                Return ResourceManager.GetString("S_04", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S_05() As String
            Get
                Return ResourceManager.GetString("S_05", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S_06() As String
            Get
                Return ResourceManager.GetString("S_06", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S_07() As String
            Get
                Return ResourceManager.GetString("S_07", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S_08() As String
            Get
                Return ResourceManager.GetString("S_08", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S_09() As String
            Get
                Return ResourceManager.GetString("S_09", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S_10() As String
            Get
                Return ResourceManager.GetString("S_10", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property S_11() As String
            Get
                Return ResourceManager.GetString("S_11", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
