' Collects the script files and inline script blocks a page needs, dropping duplicates so each
' file path and each block key is kept once. Files are keyed by path and carry their script type.
' Blocks are grouped by position, then by type, then by key name. Managers built separately can be
' combined with Merge, where entries already present win over incoming ones.
Imports System.Web
Imports ZenleTro.WebElement.StylesManager
Imports ZenleTro.WebElement.Elements

Namespace WebElement.Common
    Friend Class ScriptManager : Implements IDisposable
        Private _ScriptFiles As New Dictionary(Of String, EnuScriptType)
        ''' <summary>
        ''' The inner type and key levels are created on demand by AddScriptBlock.
        ''' </summary>
        Private _ScriptBlocks As New Dictionary(Of EnuScriptPosition, Dictionary(Of EnuScriptType, Dictionary(Of String, ScriptBlock)))
        Private _Page As Page

#Region " IDisposable "
        'Standard Member of IDisposable
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Both collections are dropped. Reading ScriptFiles afterwards yields a new empty
            ' dictionary through its lazy getter.
            If Not (_ScriptFiles Is Nothing) Then _ScriptFiles.Clear()
            If Not (_ScriptBlocks Is Nothing) Then _ScriptBlocks.Clear()
            _ScriptFiles = Nothing
            _ScriptBlocks = Nothing
        End Sub
#End Region

        Public Sub New(ByVal Page As Page)
            _Page = Page
        End Sub

        Friend ReadOnly Property Page() As Page
            Get
                Return _Page
            End Get
        End Property

        Public ReadOnly Property ScriptBlocks() As Dictionary(Of EnuScriptPosition, Dictionary(Of EnuScriptType, Dictionary(Of String, ScriptBlock)))
            Get
                Return _ScriptBlocks
            End Get
        End Property
        Friend ReadOnly Property ScriptFiles() As Dictionary(Of String, EnuScriptType)
            Get
                If _ScriptFiles Is Nothing Then
                    _ScriptFiles = New Dictionary(Of String, EnuScriptType)
                End If
                Return _ScriptFiles
            End Get
        End Property

        Private _JSPreloadImages As List(Of String)
        Public ReadOnly Property JSPreloadImages() As List(Of String)
            Get
                If _JSPreloadImages Is Nothing Then
                    _JSPreloadImages = New List(Of String)
                End If
                Return _JSPreloadImages
            End Get
        End Property

        ''' <summary>
        ''' Maps each known shared library to its fixed path under WEFiles/Client and registers it
        ''' as Javascript. Any value not listed is ignored.
        ''' </summary>
        Friend Sub AddSharedScriptFile(ByVal SharedScript As EnuSharedScript)
            Dim Path As String
            Dim ScriptType As EnuScriptType

            Select Case SharedScript
                Case EnuSharedScript.jQueryForm
                    Path = "WEFiles/Client/jQuery/jquery.form.js"
                    ScriptType = EnuScriptType.Javascript
                Case EnuSharedScript.jQuerySimplemodal
                    Path = "WEFiles/Client/jQuery/jquery.simplemodal.js"
                    ScriptType = EnuScriptType.Javascript
                Case EnuSharedScript.jQueryUICore
                    ' The jQuery UI core file is not registered while the page renders in editor
                    ' mode.
                    If Page.RenderMode = Page.EnuTypeRenderMode.Editor Then Exit Sub
                    Path = "WEFiles/Client/jQuery/jquery.ui.core.js"
                    ScriptType = EnuScriptType.Javascript
                Case EnuSharedScript.ZenleTroUI
                    Path = "WEFiles/Client/ZenleTroUI.js"
                    ScriptType = EnuScriptType.Javascript
                Case EnuSharedScript.jQueryUIAccordion
                    Path = "WEFiles/Client/jQuery/jquery.ui.accordion.js"
                    ScriptType = EnuScriptType.Javascript
                Case Else : Exit Sub
            End Select

            ' The path is made relative to the page before the duplicate check, so both the stored
            ' key and the check use that relative form.
            Path = Page.CreateRelativeLink(Path)

            If ScriptFiles.ContainsKey(Path) Then Exit Sub
            ScriptFiles.Add(Path, ScriptType)

        End Sub
        ''' <summary>
        ''' Registration is by exact path. The first call for a path fixes its script type, and
        ''' later calls for the same path are ignored, even with another type.
        ''' </summary>
        Friend Sub AddScriptFile(ByVal Path As String, ByVal ScriptType As EnuScriptType, Optional ByVal DebugPath As String = "")
            If ScriptFiles.ContainsKey(Path) Then Exit Sub
            ScriptFiles.Add(Path, ScriptType)
        End Sub

        ''' <summary>
        ''' Builds any missing position and type levels, then stores the block only if its key name
        ''' is not yet present at that position and type. The same key under another position or
        ''' type is stored separately.
        ''' </summary>
        Friend Sub AddScriptBlock(ByVal ScriptBlock As ScriptBlock)
            If Not ScriptBlocks.ContainsKey(ScriptBlock.Position) Then ScriptBlocks.Add(ScriptBlock.Position, New Dictionary(Of EnuScriptType, Dictionary(Of String, ScriptBlock)))
            If Not ScriptBlocks(ScriptBlock.Position).ContainsKey(ScriptBlock.Type) Then ScriptBlocks(ScriptBlock.Position).Add(ScriptBlock.Type, New Dictionary(Of String, ScriptBlock))
            If Not ScriptBlocks(ScriptBlock.Position)(ScriptBlock.Type).ContainsKey(ScriptBlock.KeyName) Then ScriptBlocks(ScriptBlock.Position)(ScriptBlock.Type).Add(ScriptBlock.KeyName, ScriptBlock)
        End Sub


        ''' <summary>
        ''' Copies another manager's files and blocks through AddScriptFile and AddScriptBlock.
        ''' Entries already here are kept, and only new paths and keys are added. The block objects
        ''' themselves are shared, not copied.
        ''' </summary>
        Friend Sub Merge(ByVal ScriptManager As ScriptManager)

            For Each FilePath As KeyValuePair(Of String, EnuScriptType) In ScriptManager.ScriptFiles
                AddScriptFile(FilePath.Key, FilePath.Value)
            Next

            For Each ScriptBlocks As KeyValuePair(Of EnuScriptPosition, Dictionary(Of EnuScriptType, Dictionary(Of String, ScriptBlock))) In ScriptManager.ScriptBlocks
                For Each ScriptBlock As KeyValuePair(Of EnuScriptType, Dictionary(Of String, ScriptBlock)) In ScriptBlocks.Value
                    For Each Script As KeyValuePair(Of String, ScriptBlock) In ScriptBlock.Value
                        AddScriptBlock(Script.Value)
                    Next
                Next
            Next

        End Sub
    End Class
End Namespace
