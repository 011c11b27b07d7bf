Option Strict On
Option Explicit On

Imports System

Namespace My.Resources.Text
    
    '''<summary>
    '''  Une classe de ressource fortement typée destinée, entre autres, à la consultation des chaînes localisées.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class BrilavikError
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Retourne l'instance ResourceManager mise en cache utilisée par cette classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.BrilavikError", GetType(BrilavikError).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Remplace la propriété CurrentUICulture du thread actuel pour toutes
        '''  les recherches de ressources à l'aide de cette classe de ressource fortement typée.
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
        
        Friend Shared ReadOnly Property Err_000001() As String
            Get
                Return ResourceManager.GetString("Err_000001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_000002() As String
            Get
                Return ResourceManager.GetString("Err_000002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_000003() As String
            Get
                Return ResourceManager.GetString("Err_000003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_000004() As String
            Get
                Return ResourceManager.GetString("Err_000004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_000005() As String
            Get
                Return ResourceManager.GetString("Err_000005", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_000006() As String
            Get
                Return ResourceManager.GetString("Err_000006", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_000100() As String
            Get
                Return ResourceManager.GetString("Err_000100", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_001001() As String
            Get
                Return ResourceManager.GetString("Err_001001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_001002() As String
            Get
                Return ResourceManager.GetString("Err_001002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_001003() As String
            Get
                Return ResourceManager.GetString("Err_001003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_001004() As String
            Get
                Return ResourceManager.GetString("Err_001004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_001005() As String
            Get
                Return ResourceManager.GetString("Err_001005", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_010001() As String
            Get
                Return ResourceManager.GetString("Err_010001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_010002() As String
            Get
                Return ResourceManager.GetString("Err_010002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_010003() As String
            Get
                Return ResourceManager.GetString("Err_010003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_010004() As String
            Get
                Return ResourceManager.GetString("Err_010004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_010005() As String
            Get
                Return ResourceManager.GetString("Err_010005", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_010010() As String
            Get
                Return ResourceManager.GetString("Err_010010", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_010020() As String
            Get
                Return ResourceManager.GetString("Err_010020", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_010040() As String
            Get
                Return ResourceManager.GetString("Err_010040", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_010050() As String
            Get
                Return ResourceManager.GetString("Err_010050", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_010060() As String
            Get
                Return ResourceManager.GetString("Err_010060", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_011001() As String
            Get
                Return ResourceManager.GetString("Err_011001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_011002() As String
            Get
                Return ResourceManager.GetString("Err_011002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_011003() As String
            Get
                Return ResourceManager.GetString("Err_011003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012000() As String
            Get
                Return ResourceManager.GetString("Err_012000", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012001() As String
            Get
                Return ResourceManager.GetString("Err_012001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012002() As String
            Get
                Return ResourceManager.GetString("Err_012002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012003() As String
            Get
                Return ResourceManager.GetString("Err_012003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012004() As String
            Get
                Return ResourceManager.GetString("Err_012004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012005() As String
            Get
                Return ResourceManager.GetString("Err_012005", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012006() As String
            Get
                Return ResourceManager.GetString("Err_012006", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012007() As String
            Get
                Return ResourceManager.GetString("Err_012007", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012010() As String
            Get
                Return ResourceManager.GetString("Err_012010", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012011() As String
            Get
                Return ResourceManager.GetString("Err_012011", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012012() As String
            Get
                Return ResourceManager.GetString("Err_012012", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012013() As String
            Get
                Return ResourceManager.GetString("Err_012013", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012020() As String
            Get
                Return ResourceManager.GetString("Err_012020", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012021() As String
            Get
                Return ResourceManager.GetString("Err_012021", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012022() As String
            Get
                Return ResourceManager.GetString("Err_012022", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012023() As String
            Get
                Return ResourceManager.GetString("Err_012023", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012024() As String
            Get
                Return ResourceManager.GetString("Err_012024", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012025() As String
            Get
                Return ResourceManager.GetString("Err_012025", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012026() As String
            Get
                Return ResourceManager.GetString("Err_012026", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012030() As String
            Get
                Return ResourceManager.GetString("Err_012030", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012031() As String
            Get
                Return ResourceManager.GetString("Err_012031", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012032() As String
            Get
                Return ResourceManager.GetString("Err_012032", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012033() As String
            Get
                Return ResourceManager.GetString("Err_012033", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012034() As String
            Get
                Return ResourceManager.GetString("Err_012034", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012050() As String
            Get
                Return ResourceManager.GetString("Err_012050", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012051() As String
            Get
                Return ResourceManager.GetString("Err_012051", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012101() As String
            Get
                Return ResourceManager.GetString("Err_012101", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012201() As String
            Get
                Return ResourceManager.GetString("Err_012201", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012202() As String
            Get
                Return ResourceManager.GetString("Err_012202", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012204() As String
            Get
                Return ResourceManager.GetString("Err_012204", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012205() As String
            Get
                Return ResourceManager.GetString("Err_012205", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012206() As String
            Get
                Return ResourceManager.GetString("Err_012206", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012301() As String
            Get
                Return ResourceManager.GetString("Err_012301", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012302() As String
            Get
                Return ResourceManager.GetString("Err_012302", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012303() As String
            Get
                Return ResourceManager.GetString("Err_012303", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012304() As String
            Get
                Return ResourceManager.GetString("Err_012304", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012401() As String
            Get
                Return ResourceManager.GetString("Err_012401", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012402() As String
            Get
                Return ResourceManager.GetString("Err_012402", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012403() As String
            Get
                Return ResourceManager.GetString("Err_012403", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012404() As String
            Get
                Return ResourceManager.GetString("Err_012404", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012405() As String
            Get
                Return ResourceManager.GetString("Err_012405", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_012406() As String
            Get
                Return ResourceManager.GetString("Err_012406", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013011() As String
            Get
                Return ResourceManager.GetString("Err_013011", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013012() As String
            Get
                Return ResourceManager.GetString("Err_013012", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013013() As String
            Get
                Return ResourceManager.GetString("Err_013013", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013014() As String
            Get
                Return ResourceManager.GetString("Err_013014", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013015() As String
            Get
                Return ResourceManager.GetString("Err_013015", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013021() As String
            Get
                Return ResourceManager.GetString("Err_013021", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013022() As String
            Get
                Return ResourceManager.GetString("Err_013022", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013023() As String
            Get
                Return ResourceManager.GetString("Err_013023", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013024() As String
            Get
                Return ResourceManager.GetString("Err_013024", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013025() As String
            Get
                Return ResourceManager.GetString("Err_013025", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013026() As String
            Get
                Return ResourceManager.GetString("Err_013026", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013027() As String
            Get
                Return ResourceManager.GetString("Err_013027", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013101() As String
            Get
                Return ResourceManager.GetString("Err_013101", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013102() As String
            Get
                Return ResourceManager.GetString("Err_013102", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013110() As String
            Get
                Return ResourceManager.GetString("Err_013110", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013120() As String
            Get
                Return ResourceManager.GetString("Err_013120", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013123() As String
            Get
                Return ResourceManager.GetString("Err_013123", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013124() As String
            Get
                Return ResourceManager.GetString("Err_013124", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013125() As String
            Get
                Return ResourceManager.GetString("Err_013125", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013126() As String
            Get
                Return ResourceManager.GetString("Err_013126", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013127() As String
            Get
                Return ResourceManager.GetString("Err_013127", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013301() As String
            Get
                Return ResourceManager.GetString("Err_013301", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013302() As String
            Get
                Return ResourceManager.GetString("Err_013302", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013303() As String
            Get
                Return ResourceManager.GetString("Err_013303", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013304() As String
            Get
                Return ResourceManager.GetString("Err_013304", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013311() As String
            Get
                Return ResourceManager.GetString("Err_013311", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013312() As String
            Get
                Return ResourceManager.GetString("Err_013312", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013313() As String
            Get
                Return ResourceManager.GetString("Err_013313", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013315() As String
            Get
                Return ResourceManager.GetString("Err_013315", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013320() As String
            Get
                Return ResourceManager.GetString("Err_013320", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_013350() As String
            Get
                Return ResourceManager.GetString("Err_013350", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014001() As String
            Get
                Return ResourceManager.GetString("Err_014001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014002() As String
            Get
                Return ResourceManager.GetString("Err_014002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014003() As String
            Get
                Return ResourceManager.GetString("Err_014003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014004() As String
            Get
                Return ResourceManager.GetString("Err_014004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014011() As String
            Get
                Return ResourceManager.GetString("Err_014011", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014012() As String
            Get
                Return ResourceManager.GetString("Err_014012", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014013() As String
            Get
                Return ResourceManager.GetString("Err_014013", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014014() As String
            Get
                Return ResourceManager.GetString("Err_014014", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014021() As String
            Get
                Return ResourceManager.GetString("Err_014021", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014022() As String
            Get
                Return ResourceManager.GetString("Err_014022", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014101() As String
            Get
                Return ResourceManager.GetString("Err_014101", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014102() As String
            Get
                Return ResourceManager.GetString("Err_014102", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014103() As String
            Get
                Return ResourceManager.GetString("Err_014103", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014104() As String
            Get
                Return ResourceManager.GetString("Err_014104", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014105() As String
            Get
                Return ResourceManager.GetString("Err_014105", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014112() As String
            Get
                Return ResourceManager.GetString("Err_014112", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014114() As String
            Get
                Return ResourceManager.GetString("Err_014114", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014115() As String
            Get
                Return ResourceManager.GetString("Err_014115", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014120() As String
            Get
                Return ResourceManager.GetString("Err_014120", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014301() As String
            Get
                Return ResourceManager.GetString("Err_014301", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014302() As String
            Get
                Return ResourceManager.GetString("Err_014302", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014303() As String
            Get
                Return ResourceManager.GetString("Err_014303", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014304() As String
            Get
                Return ResourceManager.GetString("Err_014304", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014305() As String
            Get
                Return ResourceManager.GetString("Err_014305", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014306() As String
            Get
                Return ResourceManager.GetString("Err_014306", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014307() As String
            Get
                Return ResourceManager.GetString("Err_014307", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014308() As String
            Get
                Return ResourceManager.GetString("Err_014308", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014309() As String
            Get
                Return ResourceManager.GetString("Err_014309", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014310() As String
            Get
                Return ResourceManager.GetString("Err_014310", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014311() As String
            Get
                Return ResourceManager.GetString("Err_014311", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014312() As String
            Get
                Return ResourceManager.GetString("Err_014312", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014313() As String
            Get
                Return ResourceManager.GetString("Err_014313", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014314() As String
            Get
                Return ResourceManager.GetString("Err_014314", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014315() As String
            Get
                Return ResourceManager.GetString("Err_014315", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014316() As String
            Get
                Return ResourceManager.GetString("Err_014316", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014317() As String
            Get
                Return ResourceManager.GetString("Err_014317", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014318() As String
            Get
                Return ResourceManager.GetString("Err_014318", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014319() As String
            Get
                Return ResourceManager.GetString("Err_014319", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014320() As String
            Get
                Return ResourceManager.GetString("Err_014320", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014321() As String
            Get
                Return ResourceManager.GetString("Err_014321", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014322() As String
            Get
                Return ResourceManager.GetString("Err_014322", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014323() As String
            Get
                Return ResourceManager.GetString("Err_014323", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014324() As String
            Get
                Return ResourceManager.GetString("Err_014324", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014325() As String
            Get
                Return ResourceManager.GetString("Err_014325", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014326() As String
            Get
                Return ResourceManager.GetString("Err_014326", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014327() As String
            Get
                Return ResourceManager.GetString("Err_014327", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014328() As String
            Get
                Return ResourceManager.GetString("Err_014328", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014350() As String
            Get
                Return ResourceManager.GetString("Err_014350", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014351() As String
            Get
                Return ResourceManager.GetString("Err_014351", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014352() As String
            Get
                Return ResourceManager.GetString("Err_014352", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014353() As String
            Get
                Return ResourceManager.GetString("Err_014353", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014354() As String
            Get
                Return ResourceManager.GetString("Err_014354", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014355() As String
            Get
                Return ResourceManager.GetString("Err_014355", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014356() As String
            Get
                Return ResourceManager.GetString("Err_014356", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014357() As String
            Get
                Return ResourceManager.GetString("Err_014357", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014358() As String
            Get
                Return ResourceManager.GetString("Err_014358", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014359() As String
            Get
                Return ResourceManager.GetString("Err_014359", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014360() As String
            Get
                Return ResourceManager.GetString("Err_014360", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014361() As String
            Get
                Return ResourceManager.GetString("Err_014361", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_014362() As String
            Get
                Return ResourceManager.GetString("Err_014362", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015001() As String
            Get
                Return ResourceManager.GetString("Err_015001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015002() As String
            Get
                Return ResourceManager.GetString("Err_015002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015003() As String
            Get
                Return ResourceManager.GetString("Err_015003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015004() As String
            Get
                Return ResourceManager.GetString("Err_015004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015005() As String
            Get
                Return ResourceManager.GetString("Err_015005", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015006() As String
            Get
                Return ResourceManager.GetString("Err_015006", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015007() As String
            Get
                Return ResourceManager.GetString("Err_015007", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015008() As String
            Get
                Return ResourceManager.GetString("Err_015008", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015009() As String
            Get
                Return ResourceManager.GetString("Err_015009", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015010() As String
            Get
                Return ResourceManager.GetString("Err_015010", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015011() As String
            Get
                Return ResourceManager.GetString("Err_015011", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015021() As String
            Get
                Return ResourceManager.GetString("Err_015021", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015022() As String
            Get
                Return ResourceManager.GetString("Err_015022", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015023() As String
            Get
                Return ResourceManager.GetString("Err_015023", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015024() As String
            Get
                Return ResourceManager.GetString("Err_015024", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015025() As String
            Get
                Return ResourceManager.GetString("Err_015025", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015026() As String
            Get
                Return ResourceManager.GetString("Err_015026", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015030() As String
            Get
                Return ResourceManager.GetString("Err_015030", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015037() As String
            Get
                Return ResourceManager.GetString("Err_015037", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015070() As String
            Get
                Return ResourceManager.GetString("Err_015070", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015071() As String
            Get
                Return ResourceManager.GetString("Err_015071", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015072() As String
            Get
                Return ResourceManager.GetString("Err_015072", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015100() As String
            Get
                Return ResourceManager.GetString("Err_015100", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015101() As String
            Get
                Return ResourceManager.GetString("Err_015101", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015102() As String
            Get
                Return ResourceManager.GetString("Err_015102", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015103() As String
            Get
                Return ResourceManager.GetString("Err_015103", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015201() As String
            Get
                Return ResourceManager.GetString("Err_015201", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015202() As String
            Get
                Return ResourceManager.GetString("Err_015202", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015203() As String
            Get
                Return ResourceManager.GetString("Err_015203", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015204() As String
            Get
                Return ResourceManager.GetString("Err_015204", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015205() As String
            Get
                Return ResourceManager.GetString("Err_015205", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015206() As String
            Get
                Return ResourceManager.GetString("Err_015206", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015207() As String
            Get
                Return ResourceManager.GetString("Err_015207", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015301() As String
            Get
                Return ResourceManager.GetString("Err_015301", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015302() As String
            Get
                Return ResourceManager.GetString("Err_015302", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015303() As String
            Get
                Return ResourceManager.GetString("Err_015303", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015304() As String
            Get
                Return ResourceManager.GetString("Err_015304", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015310() As String
            Get
                Return ResourceManager.GetString("Err_015310", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015311() As String
            Get
                Return ResourceManager.GetString("Err_015311", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015312() As String
            Get
                Return ResourceManager.GetString("Err_015312", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015401() As String
            Get
                Return ResourceManager.GetString("Err_015401", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015402() As String
            Get
                Return ResourceManager.GetString("Err_015402", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015403() As String
            Get
                Return ResourceManager.GetString("Err_015403", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015404() As String
            Get
                Return ResourceManager.GetString("Err_015404", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015405() As String
            Get
                Return ResourceManager.GetString("Err_015405", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015406() As String
            Get
                Return ResourceManager.GetString("Err_015406", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015407() As String
            Get
                Return ResourceManager.GetString("Err_015407", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015408() As String
            Get
                Return ResourceManager.GetString("Err_015408", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015409() As String
            Get
                Return ResourceManager.GetString("Err_015409", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015410() As String
            Get
                Return ResourceManager.GetString("Err_015410", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015411() As String
            Get
                Return ResourceManager.GetString("Err_015411", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015412() As String
            Get
                Return ResourceManager.GetString("Err_015412", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015413() As String
            Get
                Return ResourceManager.GetString("Err_015413", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015414() As String
            Get
                Return ResourceManager.GetString("Err_015414", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015415() As String
            Get
                Return ResourceManager.GetString("Err_015415", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015416() As String
            Get
                Return ResourceManager.GetString("Err_015416", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015417() As String
            Get
                Return ResourceManager.GetString("Err_015417", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015418() As String
            Get
                Return ResourceManager.GetString("Err_015418", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015419() As String
            Get
                Return ResourceManager.GetString("Err_015419", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015420() As String
            Get
                Return ResourceManager.GetString("Err_015420", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015421() As String
            Get
                Return ResourceManager.GetString("Err_015421", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_015501() As String
            Get
                Return ResourceManager.GetString("Err_015501", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_016101() As String
            Get
                Return ResourceManager.GetString("Err_016101", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_016102() As String
            Get
                Return ResourceManager.GetString("Err_016102", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_016200() As String
            Get
                Return ResourceManager.GetString("Err_016200", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_016201() As String
            Get
                Return ResourceManager.GetString("Err_016201", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_016202() As String
            Get
                Return ResourceManager.GetString("Err_016202", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_017000() As String
            Get
                Return ResourceManager.GetString("Err_017000", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_017001() As String
            Get
                Return ResourceManager.GetString("Err_017001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_017002() As String
            Get
                Return ResourceManager.GetString("Err_017002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_017003() As String
            Get
                Return ResourceManager.GetString("Err_017003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_017004() As String
            Get
                Return ResourceManager.GetString("Err_017004", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_021001() As String
            Get
                Return ResourceManager.GetString("Err_021001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_021102() As String
            Get
                Return ResourceManager.GetString("Err_021102", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_021103() As String
            Get
                Return ResourceManager.GetString("Err_021103", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_021104() As String
            Get
                Return ResourceManager.GetString("Err_021104", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_021105() As String
            Get
                Return ResourceManager.GetString("Err_021105", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_021106() As String
            Get
                Return ResourceManager.GetString("Err_021106", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_021107() As String
            Get
                Return ResourceManager.GetString("Err_021107", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_031001() As String
            Get
                Return ResourceManager.GetString("Err_031001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_032001() As String
            Get
                Return ResourceManager.GetString("Err_032001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_033001() As String
            Get
                Return ResourceManager.GetString("Err_033001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_033002() As String
            Get
                Return ResourceManager.GetString("Err_033002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_041001() As String
            Get
                Return ResourceManager.GetString("Err_041001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_041002() As String
            Get
                Return ResourceManager.GetString("Err_041002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_123456() As String
            Get
                Return ResourceManager.GetString("Err_123456", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_990002() As String
            Get
                Return ResourceManager.GetString("Err_990002", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Err_99001() As String
            Get
                Return ResourceManager.GetString("Err_99001", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Erreur() As String
            Get
                Return ResourceManager.GetString("Erreur", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LastError_990003() As String
            Get
                Return ResourceManager.GetString("LastError_990003", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property LastErrorInfoSup_001___S_a_effacer() As String
            Get
                Return ResourceManager.GetString("LastErrorInfoSup_001___S_a_effacer", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
