Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class Other
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ElementEditor.Other", GetType(Other).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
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
        
        '''<summary>
        '''  Looks up a localized string similar to cannot read version for the named software &quot;{0}&quot;..
        '''</summary>
        Friend Shared ReadOnly Property _0001() As String
            Get
                Return ResourceManager.GetString("_0001", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to A version of the named software &quot;{0}&quot; that is not recent enough has been detected.
        '''Cloud-update applications only for current versions. Update your system..
        '''</summary>
        Friend Shared ReadOnly Property _0002() As String
            Get
                Return ResourceManager.GetString("_0002", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Synchronization was not completed. Restart the process..
        '''</summary>
        Friend Shared ReadOnly Property _0003() As String
            Get
                Return ResourceManager.GetString("_0003", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to buffer strings.
        '''</summary>
        Friend Shared ReadOnly Property _0004() As String
            Get
                Return ResourceManager.GetString("_0004", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to cannot remove the buffer strings in the named buffer &quot;{0}&quot;..
        '''</summary>
        Friend Shared ReadOnly Property _0005() As String
            Get
                Return ResourceManager.GetString("_0005", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to cannot save the buffer strings in the named buffer &quot;{0}&quot;..
        '''</summary>
        Friend Shared ReadOnly Property _0006() As String
            Get
                Return ResourceManager.GetString("_0006", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to missing.
        '''</summary>
        Friend Shared ReadOnly Property _0007() As String
            Get
                Return ResourceManager.GetString("_0007", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to cannot read name of the element.
        '''</summary>
        Friend Shared ReadOnly Property _0008() As String
            Get
                Return ResourceManager.GetString("_0008", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to deleted. &quot;{0}&quot; &quot;{1}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0009() As String
            Get
                Return ResourceManager.GetString("_0009", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to {0} of element &quot;{1}&quot; in &quot;{2}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0010() As String
            Get
                Return ResourceManager.GetString("_0010", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to language.
        '''</summary>
        Friend Shared ReadOnly Property _0011() As String
            Get
                Return ResourceManager.GetString("_0011", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to named language &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0012() As String
            Get
                Return ResourceManager.GetString("_0012", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to populate the list of languages. The module will not run..
        '''</summary>
        Friend Shared ReadOnly Property _0013() As String
            Get
                Return ResourceManager.GetString("_0013", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Duplicated input. &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0014() As String
            Get
                Return ResourceManager.GetString("_0014", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Missing input. &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0015() As String
            Get
                Return ResourceManager.GetString("_0015", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to number.
        '''</summary>
        Friend Shared ReadOnly Property _0016() As String
            Get
                Return ResourceManager.GetString("_0016", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to cannot read version.
        '''</summary>
        Friend Shared ReadOnly Property _0017() As String
            Get
                Return ResourceManager.GetString("_0017", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to named value &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0018() As String
            Get
                Return ResourceManager.GetString("_0018", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to relationship between the strings &quot;{0}&quot; and &quot;{1}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0019() As String
            Get
                Return ResourceManager.GetString("_0019", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to element sub-classes.
        '''</summary>
        Friend Shared ReadOnly Property _0020() As String
            Get
                Return ResourceManager.GetString("_0020", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to translations of &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0021() As String
            Get
                Return ResourceManager.GetString("_0021", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to patterns element &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0022() As String
            Get
                Return ResourceManager.GetString("_0022", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to raw data element &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0023() As String
            Get
                Return ResourceManager.GetString("_0023", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to get &quot;{0}&quot; translations for multiple element based on tags.
        '''</summary>
        Friend Shared ReadOnly Property _0024() As String
            Get
                Return ResourceManager.GetString("_0024", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to mapping between language sets.
        '''</summary>
        Friend Shared ReadOnly Property _0025() As String
            Get
                Return ResourceManager.GetString("_0025", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to defined language set &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0026() As String
            Get
                Return ResourceManager.GetString("_0026", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to the selected languages.
        '''</summary>
        Friend Shared ReadOnly Property _0027() As String
            Get
                Return ResourceManager.GetString("_0027", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Invalid input data..
        '''</summary>
        Friend Shared ReadOnly Property _0028() As String
            Get
                Return ResourceManager.GetString("_0028", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to invalid input data. The data will be saved outside the module using a price scheme..
        '''</summary>
        Friend Shared ReadOnly Property _0029() As String
            Get
                Return ResourceManager.GetString("_0029", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Skipping input data..
        '''</summary>
        Friend Shared ReadOnly Property _0030() As String
            Get
                Return ResourceManager.GetString("_0030", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to patterns.
        '''</summary>
        Friend Shared ReadOnly Property _0031() As String
            Get
                Return ResourceManager.GetString("_0031", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Title() As String
            Get
                Return ResourceManager.GetString("Title", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mnuWECodeInitModeAll() As String
            Get
                Return ResourceManager.GetString("mnuWECodeInitModeAll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DOMElementFound() As String
            Get
                Return ResourceManager.GetString("DOMElementFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ElementPropsValues() As String
            Get
                Return ResourceManager.GetString("ElementPropsValues", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ModeEditorStuff() As String
            Get
                Return ResourceManager.GetString("ModeEditorStuff", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ModeRenderStuff() As String
            Get
                Return ResourceManager.GetString("ModeRenderStuff", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartUpModeWidth() As String
            Get
                Return ResourceManager.GetString("StartUpModeWidth", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartUpModeImgZone1() As String
            Get
                Return ResourceManager.GetString("StartUpModeImgZone1", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartUpModeProp() As String
            Get
                Return ResourceManager.GetString("StartUpModeProp", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
