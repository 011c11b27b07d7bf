''' <summary>
''' Extends the shared script block with editor data: an external name used for resources, a file
''' extension, a version number, a startup weight and editor-state flags. The version starts at 1
''' and rises by one on each UpdateVersion call, which its comment ties to browser caching.
''' OnUpdateUniqueName rewrites stored code text when a referenced name changes. Two shared helpers
''' supply label dictionaries for drop-down lists.
''' </summary>
<Serializable()>
Public Class GScriptBlock
    Inherits zenleTro.WebElement.Common.ScriptBlock

    Private _Name As String
    ''' <summary>Name is externalName of block (used for resx)</summary>
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property
    Private _Extension As String
    Public Property Extension() As String
        Get
            Return _Extension
        End Get
        Set(value As String)
            _Extension = value
        End Set
    End Property
    Private _Version As Integer = 1
    ''' <summary>Use for browser cache</summary>
    Public Property Version() As Integer
        Get
            Return _Version
        End Get
        Set(value As Integer)
            _Version = value
        End Set
    End Property
    ''' <summary>use in Editor (no serialisation)</summary>
    <NonSerialized()>
    Private _IsChanged As Boolean
    ''' <summary>use in Editor (no serialisation)</summary>
    Public Property IsChanged() As Boolean
        Get
            Return _IsChanged
        End Get
        Set(value As Boolean)
            _IsChanged = value
        End Set
    End Property
    Private _StartUpHeight As zenleTro.WebElement.Common.EnuScriptWeight = zenleTro.WebElement.Common.EnuScriptWeight.None
    ''' <summary>for startup in editor</summary>
    Public Property StartUpHeight() As zenleTro.WebElement.Common.EnuScriptWeight
        Get
            Return _StartUpHeight
        End Get
        Set(value As zenleTro.WebElement.Common.EnuScriptWeight)
            _StartUpHeight = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike IsChanged, which is marked NonSerialized, this flag is stored with the block, so a
    ''' block saved while open is still flagged after it is loaded.
    ''' </summary>
    Private _ActiveInEditor As Boolean
    ''' <summary>FrmEditScript is Open for edit code</summary>
    Public Property ActiveInEditor() As Boolean
        Get
            Return _ActiveInEditor
        End Get
        Set(value As Boolean)
            _ActiveInEditor = value
        End Set
    End Property

    Sub New(keyName As String, type As zenleTro.WebElement.Common.EnuScriptType, position As zenleTro.WebElement.Common.EnuScriptPosition)
        MyBase.New(keyName, type, position)
    End Sub

    Sub New(keyName As String, type As zenleTro.WebElement.Common.EnuScriptType)
        MyBase.New(keyName, type)
    End Sub

    Sub New(keyName As String)
        MyBase.New(keyName)
    End Sub

    ''' <summary>go to the next version (for cache browser)</summary>
    Sub UpdateVersion()
        ' Each call adds exactly one, so the first update after construction gives 2.
        Version += 1
    End Sub

    Public Sub OnUpdateUniqueName(oldName As String, newName As String)
        ' Empty code is skipped. The keys are copied to a separate list before the loop, so
        ' writing values back does not enumerate the live key collection.
        If Not Code.IsEmpty Then
            Dim keys As New List(Of String)(Code.Items.Keys)
            For Each key In keys
                Dim Value As String = Code.GetValue(key)
                ' The replacement is plain text, not whole-word, so renaming "Box" to "Panel" also
                ' turns "BoxTitle" into "PanelTitle".
                If Not String.IsNullOrEmpty(Value) AndAlso Value.Contains(oldName) Then
                    Value = Value.Replace(oldName, newName)
                    Code.SetValue(Value)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' For dropDowList and label
    ''' </summary>
    Public Shared Function GetPositionNames() As Dictionary(Of zenleTro.WebElement.Common.EnuScriptPosition, String)
        ' Labels five positions with resource texts. A position not listed here has no entry, and
        ' indexing the dictionary with it throws KeyNotFoundException.
        Return New Dictionary(Of zenleTro.WebElement.Common.EnuScriptPosition, String) From {
            {zenleTro.WebElement.Common.EnuScriptPosition.None, My.Resources.Other._0017},
            {zenleTro.WebElement.Common.EnuScriptPosition.Startup, My.Resources.Other._0018},
            {zenleTro.WebElement.Common.EnuScriptPosition.Body, My.Resources.Other._0019},
            {zenleTro.WebElement.Common.EnuScriptPosition.JSCode, My.Resources.Other._0020},
            {zenleTro.WebElement.Common.EnuScriptPosition.ViewBase, My.Resources.Other._0021}
        }
    End Function

    ''' <summary>
    ''' For dropDowList and label
    ''' </summary>
    Public Shared Function GetHeightNames() As Dictionary(Of zenleTro.WebElement.Common.EnuScriptWeight, String)
        Dim fnlList As New Dictionary(Of zenleTro.WebElement.Common.EnuScriptWeight, String)()
        ' Builds one entry for each enum value and labels it with the member name instead of a
        ' resource text, so new members appear automatically. Two members that share a number
        ' would make Add throw on the duplicate key.
        For Each enu In [Enum].GetValues(GetType(zenleTro.WebElement.Common.EnuScriptWeight))
            fnlList.Add(enu, enu.ToString())
        Next
        Return fnlList
    End Function

End Class
