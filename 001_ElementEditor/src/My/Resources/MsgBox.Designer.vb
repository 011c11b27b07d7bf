Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class MsgBox
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ElementEditor.MsgBox", GetType(MsgBox).Assembly)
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
        '''  Looks up a localized string similar to An error has occurred while uninstalling zenleTro, restart the operation..
        '''</summary>
        Friend Shared ReadOnly Property _0001() As String
            Get
                Return ResourceManager.GetString("_0001", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Recognition Language: &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0002() As String
            Get
                Return ResourceManager.GetString("_0002", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Abstract &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0003() As String
            Get
                Return ResourceManager.GetString("_0003", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The element has not been modified.
        '''</summary>
        Friend Shared ReadOnly Property _0004() As String
            Get
                Return ResourceManager.GetString("_0004", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to An error has occurred, restart the operation..
        '''</summary>
        Friend Shared ReadOnly Property _0005() As String
            Get
                Return ResourceManager.GetString("_0005", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to It will be saved locally via the cloud..
        '''</summary>
        Friend Shared ReadOnly Property _0006() As String
            Get
                Return ResourceManager.GetString("_0006", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to It will no longer be saved via the cloud.
        '''</summary>
        Friend Shared ReadOnly Property _0007() As String
            Get
                Return ResourceManager.GetString("_0007", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The version of the browser you are using is too old and must be updated.
        '''</summary>
        Friend Shared ReadOnly Property _0008() As String
            Get
                Return ResourceManager.GetString("_0008", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Other (patterns and other current data).
        '''</summary>
        Friend Shared ReadOnly Property _0009() As String
            Get
                Return ResourceManager.GetString("_0009", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This module cannot be opened without one or more elements..
        '''</summary>
        Friend Shared ReadOnly Property _0010() As String
            Get
                Return ResourceManager.GetString("_0010", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The current save operation will continue in < min.
        '''</summary>
        Friend Shared ReadOnly Property _0011() As String
            Get
                Return ResourceManager.GetString("_0011", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The current operation will continue in < min.
        '''</summary>
        Friend Shared ReadOnly Property _0012() As String
            Get
                Return ResourceManager.GetString("_0012", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The current save operation will continue in < sec.
        '''</summary>
        Friend Shared ReadOnly Property _0013() As String
            Get
                Return ResourceManager.GetString("_0013", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The current operation will continue in < sec.
        '''</summary>
        Friend Shared ReadOnly Property _0014() As String
            Get
                Return ResourceManager.GetString("_0014", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cloud-update applications in &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0015() As String
            Get
                Return ResourceManager.GetString("_0015", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The server at &quot;{0}&quot; may not be available.
        '''</summary>
        Friend Shared ReadOnly Property _0016() As String
            Get
                Return ResourceManager.GetString("_0016", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &quot;{0}&quot; may not be available..
        '''</summary>
        Friend Shared ReadOnly Property _0017() As String
            Get
                Return ResourceManager.GetString("_0017", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to An error has occurred in grouping classes..
        '''</summary>
        Friend Shared ReadOnly Property _0018() As String
            Get
                Return ResourceManager.GetString("_0018", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cloud-update Guru Module in &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0019() As String
            Get
                Return ResourceManager.GetString("_0019", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The Database is damaged, restore it to a previous version from the File menu.
        '''</summary>
        Friend Shared ReadOnly Property _0020() As String
            Get
                Return ResourceManager.GetString("_0020", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Crash report in &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0021() As String
            Get
                Return ResourceManager.GetString("_0021", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Remote database in &quot;{0}&quot;.
        '''</summary>
        Friend Shared ReadOnly Property _0022() As String
            Get
                Return ResourceManager.GetString("_0022", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The named local database is not recognized by the remote server (&quot;{0}&quot;). Update it on another workstation and replace it locally by using the TOOLS menu of &quot;zenleTro Worldwide&quot;..
        '''</summary>
        Friend Shared ReadOnly Property _0023() As String
            Get
                Return ResourceManager.GetString("_0023", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The named local database is not recognized by the remote server (&quot;{0}&quot;). Update it on another workstation and replace it locally by installing &quot;ElementEditorTeam&quot;..
        '''</summary>
        Friend Shared ReadOnly Property _0024() As String
            Get
                Return ResourceManager.GetString("_0024", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The server mode does not allow the local database to be updated. It is possible to update it on another workstation and replace it locally by installing &quot;ElementEditorTeam&quot;..
        '''</summary>
        Friend Shared ReadOnly Property _0025() As String
            Get
                Return ResourceManager.GetString("_0025", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SaveProposal() As String
            Get
                Return ResourceManager.GetString("SaveProposal", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property deleteCode() As String
            Get
                Return ResourceManager.GetString("deleteCode", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
