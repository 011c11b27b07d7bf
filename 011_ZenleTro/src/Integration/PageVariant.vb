' Loads one variant of an integrated page from two files: a JSON description and the raw rendered
' output bytes. The JSON is turned into PageInfo, Head and a tree of Block objects, each holding
' instances that are byte ranges into those output bytes. The editor builds a TreeList from the
' block tree. Block.GetHTMLOutput cuts an instance's HTML from the bytes, leaves out switched-off
' sub-blocks and rewrites relative image URLs. Head rewrites href URLs and renders head tags plus
' include scripts grouped by folder. Import must succeed before Blocks, Head or OutputBytes are
' used.
Imports System.Text
Imports System.Text.RegularExpressions
Imports zenleTro.OEIO
Imports System.Web

Namespace Integration
<Serializable()> Public Class PageVariant

	Public ReadOnly Property Page As IntegratedPage		' reference to its page

	''' <summary>
	''' Block instances give Start/Length as offsets into this byte array, not into the decoded
	''' string, so it is kept as read.
	''' </summary>
	Public ReadOnly Property OutputBytes As Byte()			' Original output bytes
	Public ReadOnly Property Output As String					' Original output string (UTF8 default)
	Public ReadOnly Property OutputASCII As String			' Original output string (ASCII default)

	Public Property Info As Parsed.PageInfo					' holds parsed Info

	Public Property Head As Parsed.Head							' holds parsed HEAD

	Public Property Blocks As Parsed.ParsedBlocks				' holds parsed BLOCKS

	' params from page:
	Private _VariantID As String

	''' <summary>
	''' Only stores the page and variant id; nothing is read until Import is called.
	''' </summary>
	Public Sub New(iPage As IntegratedPage, id As String)
		_Page = iPage
		_VariantID = id
	End Sub

	''' <summary>
	''' Any missing file, empty JSON, empty output or exception gives False; exceptions are passed
	''' to OEBug.Capture and not rethrown.
	''' </summary>
	Public Function Import()	' returns true if file is imported and processed succesfully
		Try
			Dim importFile As String = _Page.PageParams.PathImportFile(_VariantID)
			If (String.IsNullOrEmpty(importFile) OrElse File.Exists(importFile) <> OESuccess.Yes) Then
				Return False
			End If

			Dim importOutputFile As String = _Page.PageParams.PathImportFile_Output(_VariantID)
			If (String.IsNullOrEmpty(importOutputFile) OrElse File.Exists(importOutputFile) <> OESuccess.Yes) Then
				Return False
			End If

			Dim json As String = File.ReadAllText(importFile)
			If (String.IsNullOrEmpty(json)) Then
				Return False
			End If

			' Output is cleared first, so a run that fails later in this block leaves no Output
			' string from an earlier import.
			_Output = Nothing
			Dim bytes As Byte() = System.IO.File.ReadAllBytes(importOutputFile)
			If (bytes IsNot Nothing AndAlso bytes.Length <> 0) Then
				_OutputASCII = System.Text.Encoding.Default.GetString(bytes)
				Dim str_UTF8 As String = System.Text.Encoding.UTF8.GetString(bytes)
				_OutputBytes = bytes
				_Output = str_UTF8
				_OutputASCII = str_UTF8
			Else
				Return False
			End If

			' An empty or unparseable JSON dictionary counts as a failed import.
			Dim dictImported As Dictionary(Of String, Object) = WebElement.Utils.JsonDeSerializer(json)
			If (dictImported Is Nothing OrElse dictImported.Count < 1) Then
				Return False
			End If

			If (Not ApplyParsed(dictImported, _Output)) Then
				Return False
			End If

		Catch ex As Exception
			OEBug.Capture(ex)
			Return False
		End Try

		Return True
	End Function
	''' <summary>
	''' A missing "parsedHead" or "parsedBlocks" key throws KeyNotFoundException, which Import's Try
	''' turns into False. The entries are passed as Object and converted late-bound to the parameter
	''' type each Import expects.
	''' </summary>
	Private Function ApplyParsed(ByVal importedObj As Dictionary(Of String, Object), ByVal importedOutput As String) As Boolean

		Dim pfHead As Object = importedObj("parsedHead")
		Dim pfBlocks As Object = importedObj("parsedBlocks")

		' PageInfo reads its categories from the same "parsedBlocks" entry that ParsedBlocks
		' imports below.
		_Info = New Parsed.PageInfo(Me)
		_Info.Import(pfBlocks)

		_Head = New Parsed.Head(Me)
		_Head.Import(pfHead)

		_Blocks = New Parsed.ParsedBlocks(Me)
		_Blocks.Import(pfBlocks)

		Return True
	End Function


	''' <summary>
	''' The result dictionary is keyed by block ID, not FullID, so two blocks sharing an ID keep
	''' only the one enumerated last. Title and description appear only when those params exist.
	''' </summary>
	Friend Function GetInfoForJS() As Dictionary(Of String, Object)
		Dim obj As New Dictionary(Of String, Object)
		obj("system") = Me.Page.ParentSystem.Name
		If (Not String.IsNullOrEmpty(_VariantID)) Then obj("variant") = _VariantID
		' for each block
		Dim blocks As New Dictionary(Of String, Object)

		For Each pbKVP As KeyValuePair(Of String, Parsed.Block) In Me.Blocks.Blocks
			Dim pbID As String = pbKVP.Key
			Dim pb As Parsed.Block = pbKVP.Value

			' 		1. add to collection
			Dim objNewBlock As New Dictionary(Of String, Object)
			Dim s As String = Nothing

			'block:
			'		id =
			objNewBlock.Item("id") = pb.ID
			'		fullid =
			objNewBlock.Item("fullID") = pb.FullID
			'		title =
			If (pb.Params.TryGetValue("name", s)) Then objNewBlock.Item("title") = s
			'		descr =
			If (pb.Params.TryGetValue("descr", s)) Then objNewBlock.Item("description") = s
			'		iterator =
			If (pb.IsIterator) Then objNewBlock.Item("iterator") = "1"
			'		parent = 
			If (pb.ParentBlock IsNot Nothing) Then objNewBlock.Item("parent") = pb.ParentBlock.ID


			blocks(pb.ID) = objNewBlock
		Next

		obj("blocks") = blocks

		Return obj
	End Function

End Class
End Namespace

Namespace Integration.Parsed
<Serializable()> Public Class ParsedBlocks

	'	main collection for blocks
	Private _Blocks As Dictionary(Of String, Block)
	''' <summary>
	''' Lazily creates an empty dictionary, so callers never see Nothing unless Nothing is set
	''' explicitly.
	''' </summary>
	Public Property Blocks As Dictionary(Of String, Block)
		Get
			If (_Blocks Is Nothing) Then _Blocks = New Dictionary(Of String, Block)
			Return _Blocks
		End Get
		Set(value As Dictionary(Of String, Block))
			_Blocks = value
		End Set
	End Property
	Friend ReadOnly Property PageVariant As PageVariant
	Public Sub New(iPageVariant As PageVariant)
		Me._PageVariant = iPageVariant
	End Sub

	''' <summary>
	''' Each Block constructor finds its parent through GetBlockByID over the blocks added so far. A
	''' parent must therefore come before its children in the JSON, or the child is left without a
	''' parent.
	''' </summary>
	Public Sub Import(imported As Dictionary(Of String, Object))
		'	JSON-default structure:
		Blocks.Clear()
		If (imported IsNot Nothing) Then
			For Each kvp As KeyValuePair(Of String, Object) In imported
				Blocks(kvp.Key) = New Block(Me, kvp.Value)
			Next
		End If
	End Sub

	''' <summary>
	''' Linear scan over Block.ID that returns the first match in dictionary order. Empty or Nothing
	''' input returns Nothing, which is how root blocks end up parentless.
	''' </summary>
	Public Function GetBlockByID(id As String) As Block
		If (String.IsNullOrEmpty(id)) Then Return Nothing
		For Each b As KeyValuePair(Of String, Block) In Me.Blocks
			If (String.Equals(b.Value.ID, id)) Then Return b.Value
		Next
		Return Nothing
	End Function

	''' <summary>
	''' Looks the block up by dictionary key, so it only works when the JSON key equals the block's
	''' fullID.
	''' </summary>
	Public Function GetBlockByFullID(fullID As String) As Block
		If (String.IsNullOrEmpty(fullID)) Then Return Nothing
		Dim block As Block = Nothing
		Me.Blocks.TryGetValue(fullID, block)
		Return block
	End Function

	''' <summary>
	''' Returns Nothing when there is no "body" entry. For example, body with children header (with
	''' child logo) and footer gives {header:{logo:Nothing}, footer:Nothing}; leaves map to Nothing,
	''' and siblings sharing an ID overwrite each other.
	''' </summary>
	Public Function ConstructTree(Optional rootBlock As Block = Nothing) As Dictionary(Of String, Object)
		If (Me.Blocks.Count < 1) Then Return Nothing
		If (Not Me.Blocks.ContainsKey("body")) Then Return Nothing

		If (rootBlock Is Nothing) Then
			rootBlock = Me._Blocks("body")
		End If

		Dim output As New Dictionary(Of String, Object)

		For Each bl As Block In rootBlock.Children
			Dim strID As String = bl.ID

			Dim isList As Boolean = bl.Params.ContainsKey("name")

			Dim childDef As Object = Nothing
			If (bl.Children.Count > 0) Then
				childDef = ConstructTree(bl)
			End If

			output(strID) = childDef
		Next

		Return output
	End Function

	Public Sub ApplyToTreeList(ByVal tree As Dictionary(Of String, Object), ByVal treeList As DevExpress.XtraTreeList.TreeList)
		treeList.ClearNodes()
		If (tree Is Nothing OrElse tree.Count < 1) Then
			Return
		End If

		' Wraps the tree under a "body" key so the TreeList gets one root node for the body
		' itself, which the recursive update then starts from.
		Dim withBody As New Dictionary(Of String, Object)
		withBody("body") = tree
		DB.DBForm.DBFillLists.FillTreeFromDictionary(treeList, withBody)
		UpdateTreeListNodeRecursive(treeList.Nodes.FirstNode)
	End Sub

	''' <summary>
	''' Each node's "Name" column must hold an existing block ID. The node shows the block's display
	''' name and keeps the Block in Tag for later use.
	''' </summary>
	Private Sub UpdateTreeListNodeRecursive(node As DevExpress.XtraTreeList.Nodes.TreeListNode)

		Dim id As String = node.GetDisplayText("Name")
		Dim block As Block = Me.GetBlockByID(id)

		Dim name As String = block.Name
		' The body block shows the page's localized title instead of its own name.
		If (name = "body") Then
			name = PageVariant.Page.PageParams.TitleLoc
		End If
		node.SetValue("TreeListColumn1", name)

		node.Tag = block

		For Each nd In node.Nodes
			UpdateTreeListNodeRecursive(nd)
		Next
	End Sub
End Class

<Serializable()> Public Class Block
	Public ReadOnly Property Blocks As ParsedBlocks
	Public Property ID As String
	Public Property FullID As String
	''' <summary>
	''' Falls back to ID when no "name" param exists.
	''' </summary>
	Public ReadOnly Property Name As String
		Get
			Dim s As String = Nothing
			If (Me.Params.TryGetValue("name", s)) Then Return s
			Return Me.ID
		End Get
	End Property
	Public Property Params As Dictionary(Of String, Object)
	Public Property ParentBlock As Block
	Public Property Children As List(Of Block)
	Private _isIterator As Boolean ' = false
	Public Property IsIterator As Boolean
		Get
			Return _isIterator
		End Get
		Set(value As Boolean)
			_isIterator = value
		End Set
	End Property
	Public Property ParentIterator As Block
	Public Property StyleZones As List(Of BlockStyleZone)

	Private _Instances As List(Of BlockInstance)
	Public Property Instances As List(Of BlockInstance)
		Get
			If (_Instances Is Nothing) Then _Instances = New List(Of BlockInstance)
			Return _Instances
		End Get
		Set(value As List(Of BlockInstance))
			_Instances = value
		End Set
	End Property
	''' <summary>
	''' Requires the keys id, fullID, params, isIterator, parentBlock, parentIterator, instances and
	''' styleZones; any missing key throws. Instances are read after the parent link is set, because
	''' each BlockInstance adds itself to the parent's instance list.
	''' </summary>
	Public Sub New(blocks As ParsedBlocks, objFromJSON As Dictionary(Of String, Object))
		Me._Blocks = blocks
		Dim dict As Dictionary(Of String, Object) = objFromJSON
		Me.ID = dict("id")
		Me.FullID = dict("fullID")
		Me.Params = New Dictionary(Of String, Object)
		For Each param In dict("params")
			Me.Params(param.Key) = param.Value
		Next
		Me.IsIterator = dict("isIterator")
		Me.ParentBlock = blocks.GetBlockByID(dict("parentBlock"))
		If (Me.ParentBlock IsNot Nothing) Then Me.ParentBlock.AddChild(Me)
		Me.ParentIterator = blocks.GetBlockByID(dict("parentIterator"))
		Me.Children = New List(Of Block)
		Me.Instances = New List(Of BlockInstance)
		For Each objInstance As Dictionary(Of String, Object) In dict("instances")
			Dim blinstance As New BlockInstance(Me, objInstance)
			Me.Instances.Add(blinstance)
		Next


		Me.StyleZones = New List(Of BlockStyleZone)
		For Each objStyleZone As Dictionary(Of String, Object) In dict("styleZones")
			Dim blockStyleZone As New BlockStyleZone(Me, objStyleZone)
			Me.StyleZones.Add(blockStyleZone)
		Next
	End Sub

	Public Sub AddChild(child As Block)
		Me.Children.Add(child)
	End Sub
	''' <summary>
	''' An index past the parent's instance count is written to the console and the child instance
	''' is dropped, not thrown.
	''' </summary>
	Public Sub AddChildInstance(childInstance As BlockInstance, parentInstanceInd As Integer)
		If (Me.Instances.Count <= parentInstanceInd) Then
			Console.WriteLine("CMS Integration Error while restoring block instance hierarchy: index >= count " & parentInstanceInd & " >= " & Me.Instances.Count)
			Return
		End If
		Me.Instances.Item(parentInstanceInd).ChildInstances.Add(childInstance)
	End Sub

	''' <summary>
	''' Depth-first pre-order, excluding the block itself. Body → header → logo, plus footer, gives
	''' [header, logo, footer].
	''' </summary>
	Public Function GetAllSubblocks(Optional accList As List(Of Block) = Nothing) As List(Of Block)
		If (accList Is Nothing) Then accList = New List(Of Block)
		For Each child As Block In Me.Children
			accList.Add(child)
			child.GetAllSubblocks(accList)
		Next
		Return accList
	End Function



	' for editor:
	Public Sub ResetInstanceCounters(recursive As Boolean)
		Me._CurrRenderedInstance = 0
		If (recursive) Then
			For Each child As Block In Me.Children
				child.ResetInstanceCounters(True)
			Next
		End If
	End Sub
	Private _CurrRenderedInstance As Integer
	''' <summary>
	''' Renders the instance selected by _CurrRenderedInstance and returns "" once that counter
	''' passes the instance count, including when there are no instances. Off sub-blocks are
	''' collected as byte ranges (Width = start, Height = length) and skipped while slicing.
	''' </summary>
	Public Function GetHTMLOutput(subBlocksOff As Dictionary(Of String, Boolean)) As String
		If (_CurrRenderedInstance >= Me.Instances.Count) Then Return ""
		Dim excluded As New System.Collections.Generic.List(Of Size)
		Me.MarkOffRecursive(subBlocksOff, excluded)

		Dim instance = Me.Instances.Item(Me._CurrRenderedInstance)
		Dim iStart As Integer = instance.Start
		Dim iEnd As Integer = instance.Start + instance.Length - 1
		Dim bytes As Byte() = Me._Blocks.PageVariant.OutputBytes
		If (bytes Is Nothing) Then Return ""

		Dim originalHTML As String = Nothing

		If (excluded.Count < 1) Then
			originalHTML = OutputStrFromBytes(bytes, iStart, instance.Length)
		Else
			Dim sbHTML As New System.Text.StringBuilder
			Dim iLastEnd As Integer = iStart
			For Each excludedGroup In excluded
				Dim exStart As Integer = excludedGroup.Width
				Dim exLength As Integer = excludedGroup.Height
				Dim exEnd As Integer = exStart + exLength
				' Only exclusions starting inside this instance count. The ranges must arrive
				' sorted by start and not overlapping; otherwise exPartLength is not positive and
				' that stretch is not appended.
				If (exStart > iEnd OrElse exStart < iStart) Then Continue For

				' Example: instance Start=100 Length=50 gives iStart 100, iEnd 149. Exclusion
				' (110,10) appends bytes 100–109 and moves iLastEnd to 120, and the tail appends
				' 120–149.
				Dim exPartLength As Integer = exStart - iLastEnd
				If (exPartLength > 0) Then
					sbHTML.Append(OutputStrFromBytes(bytes, iLastEnd, exPartLength))
				End If

				iLastEnd = exStart + exLength
			Next
			If (iLastEnd <= iEnd) Then
				sbHTML.Append(OutputStrFromBytes(bytes, iLastEnd, iEnd - iLastEnd + 1))
			End If

			originalHTML = sbHTML.ToString
		End If

		' Only the body block is wrapped, producing <div class="oe-int-block oe-int-body"> around
		' its HTML.
		If (Me.FullID = "body") Then
			originalHTML = String.Format("<div class=""{0}block {0}body"">{2}{1}</div>{2}", "oe-int-", originalHTML, vbCrLf)
		End If
		originalHTML = _TransformHTMLForEditor(originalHTML)

		Return originalHTML
	End Function

	''' <summary>
	''' Decodes a byte slice as UTF-8; offsets that split a multibyte character would decode to
	''' replacement characters.
	''' </summary>
	Private Function OutputStrFromBytes(bytes As Byte(), start As Integer, length As Integer) As String
		Return Encoding.UTF8.GetString(bytes, start, length)
	End Function
	''' <summary>
	''' If this block's own ID is off, all its instances are excluded, including the one being
	''' rendered, which yields an empty result. Children of an off block are not visited because the
	''' parent's ranges already cover them.
	''' </summary>
	Private Sub MarkOffRecursive(subBlocksOff As Dictionary(Of String, Boolean), excluded As List(Of Size))

		Dim isOff As Boolean = True
		If (Not subBlocksOff.TryGetValue(Me.ID, isOff)) Then isOff = False

		If (Not isOff) Then
			For Each child As Block In Me.Children
				child.MarkOffRecursive(subBlocksOff, excluded)
			Next
		Else
			For Each instance In Me.Instances
				excluded.Add(New Size(instance.Start, instance.Length))
			Next
		End If
	End Sub

	Private Function _TransformHTMLForEditor(blockOutput As String) As String
		If (String.IsNullOrEmpty(blockOutput)) Then Return blockOutput

		Dim matches As MatchCollection = ItgTools.RegexpImgSrc.Matches(blockOutput)

		If (matches IsNot Nothing AndAlso matches.Count > 0) Then
			' modify cms paths within img src tags: 
			Dim arrMatch(matches.Count - 1) As Match
			matches.CopyTo(arrMatch, 0)
			' Matches are replaced from last to first, so the indexes of earlier matches stay
			' valid when a replacement changes the string's length.
			For i As Integer = matches.Count - 1 To 0 Step -1
				Dim m As Match = arrMatch(i)
				Dim mgURL As Group = m.Groups(2)
				Dim strUrl As String = mgURL.Value
				If (String.IsNullOrEmpty(strUrl)) Then Continue For
				If (strUrl.Contains("//")) Then Continue For ' do not tranform urls not relative to cms root
				strUrl = Blocks.PageVariant.Page.TransformURL_CMSRoot_into_Page(strUrl)
				blockOutput = blockOutput.Substring(0, mgURL.Index) & strUrl & blockOutput.Substring(mgURL.Index + mgURL.Length)
			Next
		End If
		Return blockOutput
	End Function
End Class

''' <summary>
''' Start and Length are byte offsets into PageVariant.OutputBytes.
''' </summary>
<Serializable()> Public Class BlockInstance
	Public Property Block As Block
	Public Property InstanceInd As Integer
	Public Property Start As Integer
	Public Property Length As Integer
	' Child objects:
	Private _ChildInstances As List(Of BlockInstance)
	Public Property ChildInstances As List(Of BlockInstance)
		Get
			If (_ChildInstances Is Nothing) Then _ChildInstances = New List(Of BlockInstance)
			Return _ChildInstances
		End Get
		Set(value As List(Of BlockInstance))
			_ChildInstances = value
		End Set
	End Property
	' Parent objects:
	Public Property ParentInstanceInd As Integer
	Public Property ParentIteratorInstanceInd As Integer


	Public Sub New(block As Block, objFromJSON As Dictionary(Of String, Object))
		Dim dict As Dictionary(Of String, Object) = objFromJSON
		Me.Block = block
		Me.InstanceInd = dict("ind")
		Me.Start = dict("start")
		Me.Length = dict("length")
		' Only instances whose block has a parent and a non-null parentInstanceInd are linked into
		' the parent's matching instance.
		If (block.ParentBlock IsNot Nothing AndAlso dict("parentInstanceInd") IsNot Nothing) Then
			Me.ParentInstanceInd = dict("parentInstanceInd")
			Me.ParentIteratorInstanceInd = dict("parentIteratorInstanceInd")
			block.ParentBlock.AddChildInstance(Me, Me.ParentInstanceInd)
		End If
	End Sub

End Class

<Serializable()> Public Class BlockStyleZone
	Private _Block As Block
	Private _ID As String
	Private _CssSelector As String
	Private _Name As String
	Private _Description As String

	Public Sub New(block As Block, objFromJSON As Dictionary(Of String, Object))
		Me._Block = block
		Dim dict As Dictionary(Of String, Object) = objFromJSON
		' An empty or Nothing dictionary leaves every field Nothing; otherwise all four keys are
		' required.
		If (dict Is Nothing OrElse dict.Count < 1) Then Exit Sub
		Me._ID = dict("zoneID")
		Me._CssSelector = dict("cssSelector")
		Me._Name = dict("name")
		Me._Description = dict("description")
	End Sub
End Class

<Serializable()> Public Class Head
	Private _PageVariant As PageVariant
	Private _HTMLImported As String
	Private _HTMLTransformedForEditor As String

	Public Sub New(iPageVariant As PageVariant)
		Me._PageVariant = iPageVariant
	End Sub

	Public Sub Import(imported As String)
		Me._HTMLImported = imported

		Me.TransformCodeForEditor()
	End Sub

	''' <summary>
	''' Re-runs the transformation from the stored imported HTML, so repeated calls do not apply URL
	''' changes twice.
	''' </summary>
	Public Sub UpdatePaths()
		Me.TransformCodeForEditor()
	End Sub

	Private Sub TransformCodeForEditor()
		Dim htmlHead As String = Me._HTMLImported
		' Example: `<link href="css/a.css">` splits into `<link` and `css/a.css">`. The URL runs
		' up to the first quote (index 9), is rewritten, and the pieces are joined again.
		Dim arrLines As List(Of String) = DB.DBTools.ExplodeIntoList(htmlHead, " href=""")
		Dim first As String = arrLines(0)
		arrLines.RemoveAt(0)
		For Each line As String In arrLines
			Dim iEndOfCode As Integer = line.IndexOf("""")
			' A segment with no closing quote or an empty URL is not appended, so it is dropped
			' from the result, as is a segment whose rewritten URL is empty.
			If (iEndOfCode <= 0) Then Continue For

			Dim strCode As String = line.Substring(0, iEndOfCode)
			strCode = Me._PageVariant.Page.TransformURL_CMSRoot_into_Page(strCode)
			' Google Fonts stylesheets are fetched into the system cache folder. When caching
			' returns a file name, the href points to that cached copy through a path relative to
			' the page.
			If (strCode.Contains("//fonts.googleapis.com")) Then
				Dim cachePath As String = Me._PageVariant.Page.ParentSystem.PathCacheFolder
				' Cache CSS
				Dim cssCached As String = ItgTools.CacheOnlineCSS(strCode, cachePath)

				If (Not String.IsNullOrEmpty(cssCached)) Then
					strCode = Tools.Path.CombinePath(Me._PageVariant.Page.TransformPath_Abs_To_Rel(cachePath, True), cssCached, "/"c)
				End If
			End If

			If (Not String.IsNullOrEmpty(strCode)) Then
				first &= " href=""" & strCode & line.Substring(iEndOfCode)
			End If
		Next
		Me._HTMLTransformedForEditor = first
	End Sub


	' runtime

	Private Sub BeforeRender(renderMode As WebElement.Page.EnuTypeRenderMode)

		' populate _IncludedScripts

		_IncludedScripts = New Dictionary(Of String, List(Of String))

		' Groups include scripts by their parent folder name. For example, "inc/head-late/app.js"
		' goes under "head-late". Paths without a "/" are ignored.
		Dim scripts As Dictionary(Of String, String) = Me._PageVariant.Page.GetAllIncludeScripts
		If (scripts IsNot Nothing) Then
			Dim scriptsOnly As Boolean = renderMode = WebElement.Page.EnuTypeRenderMode.Editor
			For Each kvp As KeyValuePair(Of String, String) In scripts
				Dim relPath As String = kvp.Value
				Dim parts() As String = relPath.Split("/"c)
				If (parts.Length < 2) Then Continue For
				Dim fileName As String = parts(parts.Length - 1)
				' Editor mode skips "export-only_" files and every other mode skips "editor-only_"
				' files.
				If (Not scriptsOnly AndAlso fileName.StartsWith("editor-only_")) Then Continue For
				If (scriptsOnly AndAlso fileName.StartsWith("export-only_")) Then Continue For
				Dim insertionID As String = parts(parts.Length - 2)

				Dim kvp2 As List(Of String) = Nothing
				If (Not Me._IncludedScripts.TryGetValue(insertionID, kvp2)) Then
					kvp2 = New List(Of String)
					Me._IncludedScripts.Add(insertionID, kvp2)
				End If
				kvp2.Add(relPath)
			Next
		End If

	End Sub
	''' <summary>
	''' Appends to code by reference. Only .css and .js files produce a tag, each followed by CRLF
	''' and the indent. Nothing is added when BeforeRender has not run or the insertion ID has no
	''' scripts.
	''' </summary>
	Private Sub RenderAddIncludes(insertionID As String, ByRef code As String, Optional indent As String = vbTab)
		Dim arrScripts As List(Of String) = Nothing
		If (Me._IncludedScripts Is Nothing OrElse Not Me._IncludedScripts.TryGetValue(insertionID, arrScripts)) Then Exit Sub

		For Each script As String In arrScripts
			Dim scripType As String = zenleTro.DB.DBTools.LastInSplit(script, ".")
			Dim scriptCode As String = ""
			Select Case (scripType)
				Case "css"
					scriptCode = String.Format("<link href=""{0}"" rel=""stylesheet"" type=""text/css"" />", script)
				Case "js"
					scriptCode = String.Format("<script src=""{0}"" type=""text/javascript""></script>", script)
			End Select
			If (Not String.IsNullOrEmpty(scriptCode)) Then code &= scriptCode & vbCrLf & indent
		Next
	End Sub

	Private _IncludedScripts As Dictionary(Of String, List(Of String))			' insertionID / list(of relative paths)
	''' <summary>
	''' Calls BeforeRender, which rebuilds the script groups for this mode. It must run before
	''' RenderLateTags, which reuses those groups.
	''' </summary>
	Public Function RenderEarlyTags(renderMode As WebElement.Page.EnuTypeRenderMode) As String

		Me.BeforeRender(renderMode)
		Dim code As String = ""

		Select Case (renderMode)
			Case WebElement.Page.EnuTypeRenderMode.Editor
				code = Me._HTMLTransformedForEditor
			Case Else
				' Outside the editor, a PHP call is emitted instead of the head HTML.
				code = "<?php oeint_renderHead('no:script'); ?>" & vbCrLf
		End Select

		Me.RenderAddIncludes("head-early", code, vbTab)

		Return code
	End Function

	''' <summary>
	''' Does not call BeforeRender, so it uses the groups left by the last RenderEarlyTags call and
	''' renders no includes if that was never called.
	''' </summary>
	Public Function RenderLateTags(renderMode As WebElement.Page.EnuTypeRenderMode) As String

		Dim code As String = ""

		Select Case (renderMode)
			Case WebElement.Page.EnuTypeRenderMode.Editor
				'do nothing (everything is already rendered ("early")
			Case Else
				code = "<?php oeint_renderHead('script'); ?>" & vbCrLf
		End Select

		Me.RenderAddIncludes("head-late", code, vbTab)

		Return code
	End Function
End Class

<Serializable()> Public Class PageInfo

	Private _PageVariant As PageVariant
	Private _Categories As List(Of String)
	Public ReadOnly Property Categories As List(Of String)
		Get
			If (_Categories Is Nothing) Then _Categories = New List(Of String)
			Return _Categories
		End Get
	End Property
	Public Sub New(iPageVariant As PageVariant)
		Me._PageVariant = iPageVariant
	End Sub

	''' <summary>
	''' Categories are taken only when the value converts to a string array; otherwise the list
	''' becomes empty. Nothing input leaves the existing list unchanged.
	''' </summary>
	Public Sub Import(imported As Dictionary(Of String, Object))
		If (imported IsNot Nothing) Then
			Dim arrCat() As String = Nothing
			If (imported.TryGetValue("categories", arrCat)) Then
				_Categories = New List(Of String)(arrCat)
			Else
				_Categories = New List(Of String)
			End If
		End If
	End Sub

End Class

End Namespace
