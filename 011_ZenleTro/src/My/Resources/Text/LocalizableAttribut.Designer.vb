Option Strict On
Option Explicit On

Imports System

Namespace My.Resources.Text
    
    '''<summary>
    '''  Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class LocalizableAttribut
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        Friend Sub New()
            MyBase.New()
        End Sub
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("zenleTro.LocalizableAttribut", GetType(LocalizableAttribut).Assembly)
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
        
        Friend Shared ReadOnly Property _0001_D() As String
            Get
                Return ResourceManager.GetString("_0001_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0001_N() As String
            Get
                Return ResourceManager.GetString("_0001_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0002_D() As String
            Get
                Return ResourceManager.GetString("_0002_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0002_N() As String
            Get
                Return ResourceManager.GetString("_0002_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0003_D() As String
            Get
                Return ResourceManager.GetString("_0003_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0003_N() As String
            Get
                Return ResourceManager.GetString("_0003_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0004_D() As String
            Get
                Return ResourceManager.GetString("_0004_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0004_N() As String
            Get
                Return ResourceManager.GetString("_0004_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0005_D() As String
            Get
                Return ResourceManager.GetString("_0005_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0005_N() As String
            Get
                Return ResourceManager.GetString("_0005_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0006_D() As String
            Get
                Return ResourceManager.GetString("_0006_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0006_N() As String
            Get
                Return ResourceManager.GetString("_0006_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0007_D() As String
            Get
                Return ResourceManager.GetString("_0007_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0007_N() As String
            Get
                Return ResourceManager.GetString("_0007_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0008_D() As String
            Get
                Return ResourceManager.GetString("_0008_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0008_N() As String
            Get
                Return ResourceManager.GetString("_0008_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0009_D() As String
            Get
                Return ResourceManager.GetString("_0009_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0009_N() As String
            Get
                Return ResourceManager.GetString("_0009_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0010_D() As String
            Get
                Return ResourceManager.GetString("_0010_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0010_N() As String
            Get
                Return ResourceManager.GetString("_0010_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0011_D() As String
            Get
                Return ResourceManager.GetString("_0011_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0011_N() As String
            Get
                Return ResourceManager.GetString("_0011_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0012_D() As String
            Get
                Return ResourceManager.GetString("_0012_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0012_N() As String
            Get
                Return ResourceManager.GetString("_0012_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0013_D() As String
            Get
                Return ResourceManager.GetString("_0013_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0013_N() As String
            Get
                Return ResourceManager.GetString("_0013_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0014_D() As String
            Get
                Return ResourceManager.GetString("_0014_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0014_N() As String
            Get
                Return ResourceManager.GetString("_0014_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0015_D() As String
            Get
                Return ResourceManager.GetString("_0015_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0015_N() As String
            Get
                Return ResourceManager.GetString("_0015_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0016_D() As String
            Get
                Return ResourceManager.GetString("_0016_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0016_N() As String
            Get
                Return ResourceManager.GetString("_0016_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0017_D() As String
            Get
                Return ResourceManager.GetString("_0017_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0017_N() As String
            Get
                Return ResourceManager.GetString("_0017_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0018_D() As String
            Get
                Return ResourceManager.GetString("_0018_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0018_N() As String
            Get
                Return ResourceManager.GetString("_0018_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0019_D() As String
            Get
                Return ResourceManager.GetString("_0019_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0019_N() As String
            Get
                Return ResourceManager.GetString("_0019_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0020_D() As String
            Get
                Return ResourceManager.GetString("_0020_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0020_N() As String
            Get
                Return ResourceManager.GetString("_0020_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0021_D() As String
            Get
                Return ResourceManager.GetString("_0021_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0021_N() As String
            Get
                Return ResourceManager.GetString("_0021_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0022_D() As String
            Get
                Return ResourceManager.GetString("_0022_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0022_N() As String
            Get
                Return ResourceManager.GetString("_0022_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0023_D() As String
            Get
                Return ResourceManager.GetString("_0023_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0023_N() As String
            Get
                Return ResourceManager.GetString("_0023_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0024_D() As String
            Get
                Return ResourceManager.GetString("_0024_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0024_N() As String
            Get
                Return ResourceManager.GetString("_0024_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0025_D() As String
            Get
                Return ResourceManager.GetString("_0025_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0025_N() As String
            Get
                Return ResourceManager.GetString("_0025_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0026_D() As String
            Get
                Return ResourceManager.GetString("_0026_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0026_N() As String
            Get
                Return ResourceManager.GetString("_0026_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0027_D() As String
            Get
                Return ResourceManager.GetString("_0027_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0027_N() As String
            Get
                Return ResourceManager.GetString("_0027_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0028_D() As String
            Get
                Return ResourceManager.GetString("_0028_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0028_N() As String
            Get
                Return ResourceManager.GetString("_0028_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0029_D() As String
            Get
                Return ResourceManager.GetString("_0029_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0029_N() As String
            Get
                Return ResourceManager.GetString("_0029_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0030_D() As String
            Get
                Return ResourceManager.GetString("_0030_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0030_N() As String
            Get
                Return ResourceManager.GetString("_0030_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0031_D() As String
            Get
                Return ResourceManager.GetString("_0031_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0031_N() As String
            Get
                Return ResourceManager.GetString("_0031_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0032_D() As String
            Get
                Return ResourceManager.GetString("_0032_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0032_N() As String
            Get
                Return ResourceManager.GetString("_0032_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0033_D() As String
            Get
                Return ResourceManager.GetString("_0033_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0033_N() As String
            Get
                Return ResourceManager.GetString("_0033_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0034_D() As String
            Get
                Return ResourceManager.GetString("_0034_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0034_N() As String
            Get
                Return ResourceManager.GetString("_0034_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0035_D() As String
            Get
                Return ResourceManager.GetString("_0035_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0035_N() As String
            Get
                Return ResourceManager.GetString("_0035_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0036_D() As String
            Get
                Return ResourceManager.GetString("_0036_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0036_N() As String
            Get
                Return ResourceManager.GetString("_0036_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0037_D() As String
            Get
                Return ResourceManager.GetString("_0037_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0037_N() As String
            Get
                Return ResourceManager.GetString("_0037_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0038_D() As String
            Get
                Return ResourceManager.GetString("_0038_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0038_N() As String
            Get
                Return ResourceManager.GetString("_0038_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0039_D() As String
            Get
                Return ResourceManager.GetString("_0039_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0039_N() As String
            Get
                Return ResourceManager.GetString("_0039_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0040_D() As String
            Get
                Return ResourceManager.GetString("_0040_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0040_N() As String
            Get
                Return ResourceManager.GetString("_0040_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0041_D() As String
            Get
                Return ResourceManager.GetString("_0041_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0041_N() As String
            Get
                Return ResourceManager.GetString("_0041_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0042_D() As String
            Get
                Return ResourceManager.GetString("_0042_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0042_N() As String
            Get
                Return ResourceManager.GetString("_0042_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0043_D() As String
            Get
                Return ResourceManager.GetString("_0043_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0043_N() As String
            Get
                Return ResourceManager.GetString("_0043_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0044_D() As String
            Get
                Return ResourceManager.GetString("_0044_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0044_N() As String
            Get
                Return ResourceManager.GetString("_0044_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0045_D() As String
            Get
                Return ResourceManager.GetString("_0045_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0045_N() As String
            Get
                Return ResourceManager.GetString("_0045_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0046_D() As String
            Get
                Return ResourceManager.GetString("_0046_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0046_N() As String
            Get
                Return ResourceManager.GetString("_0046_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0047_D() As String
            Get
                Return ResourceManager.GetString("_0047_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0047_N() As String
            Get
                Return ResourceManager.GetString("_0047_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0048_D() As String
            Get
                Return ResourceManager.GetString("_0048_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0048_N() As String
            Get
                Return ResourceManager.GetString("_0048_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0049_D() As String
            Get
                Return ResourceManager.GetString("_0049_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0049_N() As String
            Get
                Return ResourceManager.GetString("_0049_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0050_D() As String
            Get
                Return ResourceManager.GetString("_0050_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0050_N() As String
            Get
                Return ResourceManager.GetString("_0050_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0051_D() As String
            Get
                Return ResourceManager.GetString("_0051_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0051_N() As String
            Get
                Return ResourceManager.GetString("_0051_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0052_D() As String
            Get
                Return ResourceManager.GetString("_0052_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0052_N() As String
            Get
                Return ResourceManager.GetString("_0052_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0053_D() As String
            Get
                Return ResourceManager.GetString("_0053_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0053_N() As String
            Get
                Return ResourceManager.GetString("_0053_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0054_D() As String
            Get
                Return ResourceManager.GetString("_0054_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0054_N() As String
            Get
                Return ResourceManager.GetString("_0054_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0055_D() As String
            Get
                Return ResourceManager.GetString("_0055_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0055_N() As String
            Get
                Return ResourceManager.GetString("_0055_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0056_D() As String
            Get
                Return ResourceManager.GetString("_0056_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0056_N() As String
            Get
                Return ResourceManager.GetString("_0056_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0057_D() As String
            Get
                Return ResourceManager.GetString("_0057_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0057_N() As String
            Get
                Return ResourceManager.GetString("_0057_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0058_D() As String
            Get
                Return ResourceManager.GetString("_0058_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0058_N() As String
            Get
                Return ResourceManager.GetString("_0058_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0059_D() As String
            Get
                Return ResourceManager.GetString("_0059_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0059_N() As String
            Get
                Return ResourceManager.GetString("_0059_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0060_D() As String
            Get
                Return ResourceManager.GetString("_0060_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0060_N() As String
            Get
                Return ResourceManager.GetString("_0060_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0061_D() As String
            Get
                Return ResourceManager.GetString("_0061_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0061_N() As String
            Get
                Return ResourceManager.GetString("_0061_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0062_D() As String
            Get
                Return ResourceManager.GetString("_0062_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0062_N() As String
            Get
                Return ResourceManager.GetString("_0062_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0063_D() As String
            Get
                Return ResourceManager.GetString("_0063_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0063_N() As String
            Get
                Return ResourceManager.GetString("_0063_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0064_D() As String
            Get
                Return ResourceManager.GetString("_0064_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0064_N() As String
            Get
                Return ResourceManager.GetString("_0064_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0065_D() As String
            Get
                Return ResourceManager.GetString("_0065_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0065_N() As String
            Get
                Return ResourceManager.GetString("_0065_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0066_D() As String
            Get
                Return ResourceManager.GetString("_0066_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0066_N() As String
            Get
                Return ResourceManager.GetString("_0066_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0067_D() As String
            Get
                Return ResourceManager.GetString("_0067_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0067_N() As String
            Get
                Return ResourceManager.GetString("_0067_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0068_D() As String
            Get
                Return ResourceManager.GetString("_0068_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0068_N() As String
            Get
                Return ResourceManager.GetString("_0068_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0069_D() As String
            Get
                Return ResourceManager.GetString("_0069_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0069_N() As String
            Get
                Return ResourceManager.GetString("_0069_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0070_D() As String
            Get
                Return ResourceManager.GetString("_0070_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0070_N() As String
            Get
                Return ResourceManager.GetString("_0070_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0071_D() As String
            Get
                Return ResourceManager.GetString("_0071_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0071_N() As String
            Get
                Return ResourceManager.GetString("_0071_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0072_D() As String
            Get
                Return ResourceManager.GetString("_0072_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0072_N() As String
            Get
                Return ResourceManager.GetString("_0072_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0073_D() As String
            Get
                Return ResourceManager.GetString("_0073_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0073_N() As String
            Get
                Return ResourceManager.GetString("_0073_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0074_D() As String
            Get
                Return ResourceManager.GetString("_0074_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0074_N() As String
            Get
                Return ResourceManager.GetString("_0074_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0075_D() As String
            Get
                Return ResourceManager.GetString("_0075_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0075_N() As String
            Get
                Return ResourceManager.GetString("_0075_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0076_D() As String
            Get
                Return ResourceManager.GetString("_0076_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0076_N() As String
            Get
                Return ResourceManager.GetString("_0076_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0077_D() As String
            Get
                Return ResourceManager.GetString("_0077_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0077_N() As String
            Get
                Return ResourceManager.GetString("_0077_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0078_D() As String
            Get
                Return ResourceManager.GetString("_0078_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0078_N() As String
            Get
                Return ResourceManager.GetString("_0078_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0079_D() As String
            Get
                Return ResourceManager.GetString("_0079_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0079_N() As String
            Get
                Return ResourceManager.GetString("_0079_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0080_D() As String
            Get
                Return ResourceManager.GetString("_0080_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0080_N() As String
            Get
                Return ResourceManager.GetString("_0080_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0081_D() As String
            Get
                Return ResourceManager.GetString("_0081_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0081_N() As String
            Get
                Return ResourceManager.GetString("_0081_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0082_D() As String
            Get
                Return ResourceManager.GetString("_0082_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0082_N() As String
            Get
                Return ResourceManager.GetString("_0082_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0083_D() As String
            Get
                Return ResourceManager.GetString("_0083_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0083_N() As String
            Get
                Return ResourceManager.GetString("_0083_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0084_D() As String
            Get
                Return ResourceManager.GetString("_0084_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0084_N() As String
            Get
                Return ResourceManager.GetString("_0084_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0085_D() As String
            Get
                Return ResourceManager.GetString("_0085_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0085_N() As String
            Get
                Return ResourceManager.GetString("_0085_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0086_D() As String
            Get
                Return ResourceManager.GetString("_0086_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0086_N() As String
            Get
                Return ResourceManager.GetString("_0086_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0087_D() As String
            Get
                Return ResourceManager.GetString("_0087_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0087_N() As String
            Get
                Return ResourceManager.GetString("_0087_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0088_D() As String
            Get
                Return ResourceManager.GetString("_0088_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0088_N() As String
            Get
                Return ResourceManager.GetString("_0088_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0089_D() As String
            Get
                Return ResourceManager.GetString("_0089_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0089_N() As String
            Get
                Return ResourceManager.GetString("_0089_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0090_D() As String
            Get
                Return ResourceManager.GetString("_0090_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0090_N() As String
            Get
                Return ResourceManager.GetString("_0090_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0091_D() As String
            Get
                Return ResourceManager.GetString("_0091_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0091_N() As String
            Get
                Return ResourceManager.GetString("_0091_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0092_D() As String
            Get
                Return ResourceManager.GetString("_0092_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0092_N() As String
            Get
                Return ResourceManager.GetString("_0092_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0093_D() As String
            Get
                Return ResourceManager.GetString("_0093_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0093_N() As String
            Get
                Return ResourceManager.GetString("_0093_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0094_D() As String
            Get
                Return ResourceManager.GetString("_0094_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0094_N() As String
            Get
                Return ResourceManager.GetString("_0094_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0095_D() As String
            Get
                Return ResourceManager.GetString("_0095_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0095_N() As String
            Get
                Return ResourceManager.GetString("_0095_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0096_D() As String
            Get
                Return ResourceManager.GetString("_0096_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0096_N() As String
            Get
                Return ResourceManager.GetString("_0096_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0097_D() As String
            Get
                Return ResourceManager.GetString("_0097_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0097_N() As String
            Get
                Return ResourceManager.GetString("_0097_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0098_D() As String
            Get
                Return ResourceManager.GetString("_0098_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0098_N() As String
            Get
                Return ResourceManager.GetString("_0098_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0099_D() As String
            Get
                Return ResourceManager.GetString("_0099_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0099_N() As String
            Get
                Return ResourceManager.GetString("_0099_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0100_D() As String
            Get
                Return ResourceManager.GetString("_0100_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0100_N() As String
            Get
                Return ResourceManager.GetString("_0100_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0101_D() As String
            Get
                Return ResourceManager.GetString("_0101_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0101_N() As String
            Get
                Return ResourceManager.GetString("_0101_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0102_D() As String
            Get
                Return ResourceManager.GetString("_0102_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0102_N() As String
            Get
                Return ResourceManager.GetString("_0102_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0103_D() As String
            Get
                Return ResourceManager.GetString("_0103_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0103_N() As String
            Get
                Return ResourceManager.GetString("_0103_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0104_D() As String
            Get
                Return ResourceManager.GetString("_0104_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0104_N() As String
            Get
                Return ResourceManager.GetString("_0104_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0105_D() As String
            Get
                Return ResourceManager.GetString("_0105_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0105_N() As String
            Get
                Return ResourceManager.GetString("_0105_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0106_D() As String
            Get
                Return ResourceManager.GetString("_0106_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0106_N() As String
            Get
                Return ResourceManager.GetString("_0106_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0107_D() As String
            Get
                Return ResourceManager.GetString("_0107_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0107_N() As String
            Get
                Return ResourceManager.GetString("_0107_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0108_D() As String
            Get
                Return ResourceManager.GetString("_0108_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0108_N() As String
            Get
                Return ResourceManager.GetString("_0108_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0109_D() As String
            Get
                Return ResourceManager.GetString("_0109_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0109_N() As String
            Get
                Return ResourceManager.GetString("_0109_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0110_D() As String
            Get
                Return ResourceManager.GetString("_0110_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0110_N() As String
            Get
                Return ResourceManager.GetString("_0110_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0111_D() As String
            Get
                Return ResourceManager.GetString("_0111_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0111_N() As String
            Get
                Return ResourceManager.GetString("_0111_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0112_D() As String
            Get
                Return ResourceManager.GetString("_0112_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0112_N() As String
            Get
                Return ResourceManager.GetString("_0112_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0113_D() As String
            Get
                Return ResourceManager.GetString("_0113_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0113_N() As String
            Get
                Return ResourceManager.GetString("_0113_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0114_D() As String
            Get
                Return ResourceManager.GetString("_0114_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0114_N() As String
            Get
                Return ResourceManager.GetString("_0114_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0115_D() As String
            Get
                Return ResourceManager.GetString("_0115_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0115_N() As String
            Get
                Return ResourceManager.GetString("_0115_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0116_D() As String
            Get
                Return ResourceManager.GetString("_0116_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0116_N() As String
            Get
                Return ResourceManager.GetString("_0116_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0117_D() As String
            Get
                Return ResourceManager.GetString("_0117_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0117_N() As String
            Get
                Return ResourceManager.GetString("_0117_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0118_D() As String
            Get
                Return ResourceManager.GetString("_0118_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0118_N() As String
            Get
                Return ResourceManager.GetString("_0118_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0119_D() As String
            Get
                Return ResourceManager.GetString("_0119_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0119_N() As String
            Get
                Return ResourceManager.GetString("_0119_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0120_D() As String
            Get
                Return ResourceManager.GetString("_0120_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0120_N() As String
            Get
                Return ResourceManager.GetString("_0120_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0121_D() As String
            Get
                Return ResourceManager.GetString("_0121_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0121_N() As String
            Get
                Return ResourceManager.GetString("_0121_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0122_D() As String
            Get
                Return ResourceManager.GetString("_0122_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0122_N() As String
            Get
                Return ResourceManager.GetString("_0122_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0123_D() As String
            Get
                Return ResourceManager.GetString("_0123_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0123_N() As String
            Get
                Return ResourceManager.GetString("_0123_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0124_D() As String
            Get
                Return ResourceManager.GetString("_0124_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0124_N() As String
            Get
                Return ResourceManager.GetString("_0124_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0125_D() As String
            Get
                Return ResourceManager.GetString("_0125_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0125_N() As String
            Get
                Return ResourceManager.GetString("_0125_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0126_D() As String
            Get
                Return ResourceManager.GetString("_0126_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0127_D() As String
            Get
                Return ResourceManager.GetString("_0127_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0127_N() As String
            Get
                Return ResourceManager.GetString("_0127_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0128_D() As String
            Get
                Return ResourceManager.GetString("_0128_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0128_N() As String
            Get
                Return ResourceManager.GetString("_0128_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0131_D() As String
            Get
                Return ResourceManager.GetString("_0131_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0131_N() As String
            Get
                Return ResourceManager.GetString("_0131_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0133_D() As String
            Get
                Return ResourceManager.GetString("_0133_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0133_N() As String
            Get
                Return ResourceManager.GetString("_0133_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0136_D() As String
            Get
                Return ResourceManager.GetString("_0136_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0136_N() As String
            Get
                Return ResourceManager.GetString("_0136_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0137_D() As String
            Get
                Return ResourceManager.GetString("_0137_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0137_N() As String
            Get
                Return ResourceManager.GetString("_0137_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0138_D() As String
            Get
                Return ResourceManager.GetString("_0138_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0138_N() As String
            Get
                Return ResourceManager.GetString("_0138_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0139_D() As String
            Get
                Return ResourceManager.GetString("_0139_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0139_N() As String
            Get
                Return ResourceManager.GetString("_0139_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0140_D() As String
            Get
                Return ResourceManager.GetString("_0140_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0140_N() As String
            Get
                Return ResourceManager.GetString("_0140_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0141_D() As String
            Get
                Return ResourceManager.GetString("_0141_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0141_N() As String
            Get
                Return ResourceManager.GetString("_0141_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0142_D() As String
            Get
                Return ResourceManager.GetString("_0142_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0142_N() As String
            Get
                Return ResourceManager.GetString("_0142_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0143_D() As String
            Get
                Return ResourceManager.GetString("_0143_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0143_N() As String
            Get
                Return ResourceManager.GetString("_0143_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0144_D() As String
            Get
                Return ResourceManager.GetString("_0144_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0144_N() As String
            Get
                Return ResourceManager.GetString("_0144_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0145_D() As String
            Get
                Return ResourceManager.GetString("_0145_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0145_N() As String
            Get
                Return ResourceManager.GetString("_0145_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0146_D() As String
            Get
                Return ResourceManager.GetString("_0146_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0146_N() As String
            Get
                Return ResourceManager.GetString("_0146_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0147_D() As String
            Get
                Return ResourceManager.GetString("_0147_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0147_N() As String
            Get
                Return ResourceManager.GetString("_0147_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0148_D() As String
            Get
                Return ResourceManager.GetString("_0148_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0148_N() As String
            Get
                Return ResourceManager.GetString("_0148_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0149_D() As String
            Get
                Return ResourceManager.GetString("_0149_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0149_N() As String
            Get
                Return ResourceManager.GetString("_0149_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0150_D() As String
            Get
                Return ResourceManager.GetString("_0150_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0150_N() As String
            Get
                Return ResourceManager.GetString("_0150_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0151_D() As String
            Get
                Return ResourceManager.GetString("_0151_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0151_N() As String
            Get
                Return ResourceManager.GetString("_0151_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0152_D() As String
            Get
                Return ResourceManager.GetString("_0152_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0152_N() As String
            Get
                Return ResourceManager.GetString("_0152_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0153_D() As String
            Get
                Return ResourceManager.GetString("_0153_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0153_N() As String
            Get
                Return ResourceManager.GetString("_0153_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0160_D() As String
            Get
                Return ResourceManager.GetString("_0160_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0160_N() As String
            Get
                Return ResourceManager.GetString("_0160_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0161_D() As String
            Get
                Return ResourceManager.GetString("_0161_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0161_N() As String
            Get
                Return ResourceManager.GetString("_0161_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0162_D() As String
            Get
                Return ResourceManager.GetString("_0162_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0162_N() As String
            Get
                Return ResourceManager.GetString("_0162_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0163_D() As String
            Get
                Return ResourceManager.GetString("_0163_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0163_N() As String
            Get
                Return ResourceManager.GetString("_0163_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0164_D() As String
            Get
                Return ResourceManager.GetString("_0164_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0164_N() As String
            Get
                Return ResourceManager.GetString("_0164_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0165_D() As String
            Get
                Return ResourceManager.GetString("_0165_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0165_N() As String
            Get
                Return ResourceManager.GetString("_0165_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0166_D() As String
            Get
                Return ResourceManager.GetString("_0166_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0166_N() As String
            Get
                Return ResourceManager.GetString("_0166_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0167_D() As String
            Get
                Return ResourceManager.GetString("_0167_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0167_N() As String
            Get
                Return ResourceManager.GetString("_0167_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0168_D() As String
            Get
                Return ResourceManager.GetString("_0168_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0168_N() As String
            Get
                Return ResourceManager.GetString("_0168_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0169_D() As String
            Get
                Return ResourceManager.GetString("_0169_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0169_N() As String
            Get
                Return ResourceManager.GetString("_0169_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0170_D() As String
            Get
                Return ResourceManager.GetString("_0170_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0170_N() As String
            Get
                Return ResourceManager.GetString("_0170_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0171_D() As String
            Get
                Return ResourceManager.GetString("_0171_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0171_N() As String
            Get
                Return ResourceManager.GetString("_0171_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0172_D() As String
            Get
                Return ResourceManager.GetString("_0172_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0172_N() As String
            Get
                Return ResourceManager.GetString("_0172_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0173_D() As String
            Get
                Return ResourceManager.GetString("_0173_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0173_N() As String
            Get
                Return ResourceManager.GetString("_0173_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0174_D() As String
            Get
                Return ResourceManager.GetString("_0174_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0174_N() As String
            Get
                Return ResourceManager.GetString("_0174_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0175_D() As String
            Get
                Return ResourceManager.GetString("_0175_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0175_N() As String
            Get
                Return ResourceManager.GetString("_0175_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0176_D() As String
            Get
                Return ResourceManager.GetString("_0176_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0176_N() As String
            Get
                Return ResourceManager.GetString("_0176_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0177_D() As String
            Get
                Return ResourceManager.GetString("_0177_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0177_N() As String
            Get
                Return ResourceManager.GetString("_0177_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0178_D() As String
            Get
                Return ResourceManager.GetString("_0178_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0178_N() As String
            Get
                Return ResourceManager.GetString("_0178_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0179_D() As String
            Get
                Return ResourceManager.GetString("_0179_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0179_N() As String
            Get
                Return ResourceManager.GetString("_0179_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0180_D() As String
            Get
                Return ResourceManager.GetString("_0180_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0180_N() As String
            Get
                Return ResourceManager.GetString("_0180_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0181_D() As String
            Get
                Return ResourceManager.GetString("_0181_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0181_N() As String
            Get
                Return ResourceManager.GetString("_0181_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0182_D() As String
            Get
                Return ResourceManager.GetString("_0182_D", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _0182_N() As String
            Get
                Return ResourceManager.GetString("_0182_N", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att01() As String
            Get
                Return ResourceManager.GetString("_Att01", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att02() As String
            Get
                Return ResourceManager.GetString("_Att02", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att03() As String
            Get
                Return ResourceManager.GetString("_Att03", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att04() As String
            Get
                Return ResourceManager.GetString("_Att04", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att05() As String
            Get
                Return ResourceManager.GetString("_Att05", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att06() As String
            Get
                Return ResourceManager.GetString("_Att06", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att07() As String
            Get
                Return ResourceManager.GetString("_Att07", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att08() As String
            Get
                Return ResourceManager.GetString("_Att08", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att09() As String
            Get
                Return ResourceManager.GetString("_Att09", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att10() As String
            Get
                Return ResourceManager.GetString("_Att10", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att11() As String
            Get
                Return ResourceManager.GetString("_Att11", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att12() As String
            Get
                Return ResourceManager.GetString("_Att12", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att13() As String
            Get
                Return ResourceManager.GetString("_Att13", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att14() As String
            Get
                Return ResourceManager.GetString("_Att14", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att15() As String
            Get
                Return ResourceManager.GetString("_Att15", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att16() As String
            Get
                Return ResourceManager.GetString("_Att16", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att17() As String
            Get
                Return ResourceManager.GetString("_Att17", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att18() As String
            Get
                Return ResourceManager.GetString("_Att18", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att19() As String
            Get
                Return ResourceManager.GetString("_Att19", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att20() As String
            Get
                Return ResourceManager.GetString("_Att20", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att21() As String
            Get
                Return ResourceManager.GetString("_Att21", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att22() As String
            Get
                Return ResourceManager.GetString("_Att22", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att23() As String
            Get
                Return ResourceManager.GetString("_Att23", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att24() As String
            Get
                Return ResourceManager.GetString("_Att24", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att25() As String
            Get
                Return ResourceManager.GetString("_Att25", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att26() As String
            Get
                Return ResourceManager.GetString("_Att26", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att27() As String
            Get
                Return ResourceManager.GetString("_Att27", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att28() As String
            Get
                Return ResourceManager.GetString("_Att28", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att29() As String
            Get
                Return ResourceManager.GetString("_Att29", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att30() As String
            Get
                Return ResourceManager.GetString("_Att30", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property _Att32() As String
            Get
                Return ResourceManager.GetString("_Att32", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
