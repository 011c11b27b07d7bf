' Merges the lines of one named template across a page and the chain of page templates it inherits
' from, so that inherited lines and the page's own lines can be rendered and edited as one ordered
' list. SyncFromTemplate rebuilds the cached Lines, Templates and AllElements starting from the
' deepest layer. OrderLines then interleaves each layer's lines using that layer's
' InheritedPositions map, which records how many inherited items follow a given index. Lines
' linked by InheritedID are chained through Parent and Child, and TemplateLineWrapper merges their
' elements the same way. After a move, SyncToTemplate and SyncElementsOrderToTemplateLine write
' the merged order back, keeping only page-level items and storing inherited ones as gap counts.
Option Strict On

Imports System.Collections.Concurrent
Imports System.Collections.ObjectModel
Imports System.Xml.Serialization
Imports HtmlAgilityPack
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace WebElement.Common

	<Serializable>
	Friend Class TemplateFusionMultiLayers

#Region "Members"

		''' <summary>
		''' The page body whose Page starts the layer chain and whose Templates hold the stored line
		''' position map for this template name.
		''' </summary>
		Private _ParentElement As Global.zenleTro.Elements.PageXbody
		Private _TemplateName As String

		''' <summary>
		''' These caches are not serialized and are rebuilt by SyncFromTemplate; the lazy getters
		''' recreate them when they are null, as after deserialization.
		''' </summary>
		<NonSerialized>
		Private _Lines As List(Of TemplateLineWrapper)

		<NonSerialized>
		Private _LinesInOrder As List(Of TemplateLineWrapper)

		<NonSerialized>
		Private _Templates As List(Of Template)

		<NonSerialized>
		Private _AllElements As List(Of ElementBase)

#End Region

#Region "Properties"

		Friend ReadOnly Property IsReady As Boolean
			Get
				' Both caches stay empty until a sync runs, and a template with no lines never
				' becomes ready, so SyncIfNeeded resyncs it on every call.
				Return Lines.Count > 0 AndAlso Templates.Count > 0
			End Get
		End Property

		Friend ReadOnly Property IsOrderedOk As Boolean
			Get
				Return IsReady AndAlso LinesInOrder.Count > 0
			End Get
		End Property

		Friend ReadOnly Property ParentElement As Global.zenleTro.Elements.PageXbody
			Get
				Return _ParentElement
			End Get
		End Property

		Friend ReadOnly Property TemplateName As String
			Get
				Return _TemplateName
			End Get
		End Property

		Friend Property InheritedLinesPositions As Dictionary(Of Integer, Integer)
			Get
				' Reads and writes the map of line index to the number of inherited lines that
				' follow that line; SyncToTemplate replaces it wholesale.
				Return ParentElement.Templates.Templates(_TemplateName).InheritedPositions.Positions
			End Get
			Set(value As Dictionary(Of Integer, Integer))
				ParentElement.Templates.Templates(_TemplateName).InheritedPositions.Positions = value
			End Set
		End Property

		Public ReadOnly Property Lines() As List(Of TemplateLineWrapper)
			Get
				If _Lines Is Nothing Then _Lines = New List(Of TemplateLineWrapper)
				Return _Lines
			End Get
		End Property

		Public Property LinesInOrder() As List(Of TemplateLineWrapper)
			Get
				If _LinesInOrder Is Nothing Then _LinesInOrder = New List(Of TemplateLineWrapper)
				Return _LinesInOrder
			End Get
			Set(value As List(Of TemplateLineWrapper))
				_LinesInOrder = value
			End Set
		End Property

		Private ReadOnly Property Templates As List(Of Template)
			Get
				If _Templates Is Nothing Then _Templates = New List(Of Template)
				Return _Templates
			End Get
		End Property

		Private ReadOnly Property AllElements() As List(Of ElementBase)
			Get
				If _AllElements Is Nothing Then _AllElements = New List(Of ElementBase)
				Return _AllElements
			End Get
		End Property

#End Region

	#Region "Constructor"

		Friend Sub New(parent As Global.zenleTro.Elements.PageXbody, templateName As String)
			_ParentElement = parent
			_TemplateName = templateName
		End Sub

	#End Region

	#Region "Main Operations"

		Friend Sub SyncIfNeeded()
			If Not IsReady Then SyncFromTemplate()
		End Sub

		Friend Sub RenderTemplateContent(writer As HtmlWriter, positionType As CssEnum.PositionMode)
			' Resyncs unconditionally rather than through SyncIfNeeded, so the output reflects the
			' current template contents.
			SyncFromTemplate()
			RenderCollected(writer, positionType)
		End Sub

		Friend Function GetAllRenderedElements() As List(Of ElementBase)
			' Returns the cached list itself, not a copy, so the next sync clears and refills it.
			Return AllElements
		End Function

		''' <summary>
		''' Rewrites the stored order after elements are dropped next to a reference element. Top
		''' and Bottom move whole lines, where the keys of lines are line IDs, within the merged
		''' line order. Left and Right move the given elements within one line, fusing that line
		''' with the reference line first when needed. Nothing happens when the reference element or
		''' its line is not found after the resync.
		''' </summary>
		Friend Sub RecalculateLineOrderAfterElementManip(posInfo As InsertPosInfo, elements As List(Of ElementBase), lines As Dictionary(Of String, TemplateLine))

			SyncFromTemplate()

			If Templates.Count < 1 Then Return

			Dim refLine = FindElementLineWrapper(posInfo.RefElementID)
			Dim refEl = FindElement_AllLayers(posInfo.RefElementID)

			If refLine Is Nothing OrElse refEl Is Nothing Then Return

			If posInfo.Side = Page.EnuSideName.Top Or posInfo.Side = Page.EnuSideName.Bottom Then
				Dim lnNames = New List(Of String)(lines.Keys)
				Dim removedLines = New List(Of TemplateLineWrapper)
				For Each lnName In lnNames
					' Only lines without a Parent are taken out; lines fused under an inherited
					' line stay in their chain.
					Dim removedLn = RemoveLineFromOrderedList(lnName)
					If removedLn IsNot Nothing Then removedLines.Add(removedLn)
				Next
				Dim refIndex = FindLineIndexFusioned(refLine)
				If refIndex >= 0 Then
					' The index is read after the moved lines were removed, so Top inserts at the
					' reference line's position and Bottom right after it. Inserting the reversed
					' list at one fixed index keeps the original order: [L1, L2] goes in as L2
					' then L1, leaving L1, L2.
					Dim newIndex = CInt(IIf(posInfo.Side = Page.EnuSideName.Top, refIndex, refIndex + 1))
					removedLines.Reverse()
					For Each removedLine In removedLines
						AddLineToOrderedList(removedLine, newIndex)
					Next

					' Saves the new order into the page's template, then empties the caches so the
					' next sync rebuilds them from the saved data.
					SyncToTemplate()
					Reset()
				End If

			ElseIf posInfo.Side = Page.EnuSideName.Left Or posInfo.Side = Page.EnuSideName.Right Then

				If elements.Count = 0 Then Return
				Dim elLine = FindElementLineWrapper(elements(0).ID)
				' Puts the moved elements' line at the bottom of the reference line's fusion chain
				' and records the fusion in the page template, so both lines render as one.
				If elLine.LineID <> refLine.LineID AndAlso Not elLine.IsFusionedWith(refLine) Then elLine.SetParentChain(refLine, True)

				' Rebuilds the merged element order from the template lines before editing it.
				elLine.SyncElementsOrderFromTemplateLine()

				Dim removedEls = New List(Of ElementWrapper)
				For Each el In elements
					Dim removedEl = elLine.RemoveElementFromOrderedList(el)
					If removedEl IsNot Nothing Then removedEls.Add(removedEl)
				Next
				Dim elIndex = elLine.FindIndexInOrderedList(refEl.ID)
				If elIndex >= 0 Then
					' Left inserts at the reference element's index and Right just after it; the
					' reverse-then-insert step keeps the moved elements in their original order.
					Dim newIndex = CInt(IIf(posInfo.Side = Page.EnuSideName.Left, elIndex, elIndex + 1))
					removedEls.Reverse()
					For Each removedEl In removedEls
						elLine.AddElementToOrderedList(removedEl, newIndex)
					Next

					' Writes only the page-level elements back to the line, plus gap counts for
					' the inherited ones.
					elLine.SyncElementsOrderToTemplateLine()

				End If

			End If
		End Sub

		''' <summary>
		''' Clears the lists in place rather than replacing them, so a caller holding the
		''' AllElements list sees it emptied.
		''' </summary>
		Private Sub Reset()
			Lines.Clear()
			LinesInOrder.Clear()
			Templates.Clear()
			AllElements.Clear()
		End Sub

		Friend Sub SyncFromTemplate()
			Reset()
			' The recursion reaches the deepest template first, so Lines and AllElements are
			' filled deepest layer first.
			SyncFromTemplateRecursive(ParentElement.Page, 0)
			OrderLines()
		End Sub

		''' <summary>
		''' Walks level steps up the PageTemplate chain from the current page and returns that
		''' layer's line position map for this template name. Level 0 is the page itself, and when
		''' the chain is shorter the last page reached is used.
		''' </summary>
		Private Function GetLayerInheritedLinesPositions(Optional level As Integer = 0) As Dictionary(Of Integer, Integer)
			Dim currentPage = ParentElement.Page
			While level > 0 And currentPage.PageTemplate IsNot Nothing
				currentPage = currentPage.PageTemplate
				level -= 1
			End While
			Return currentPage.XBody.Templates.Templates(TemplateName).InheritedPositions.Positions
		End Function
		Private Sub SyncFromTemplateRecursive(currentPageOrLayer As Page, Optional layerLevel As Integer = 0)
			If currentPageOrLayer Is Nothing Then Return
			If currentPageOrLayer.PageTemplate IsNot Nothing Then SyncFromTemplateRecursive(currentPageOrLayer.PageTemplate, layerLevel + 1)
			CollectElementsAndLines(currentPageOrLayer, layerLevel)
		End Sub

		Private Sub CollectElementsAndLines(startPage As Page, baseLayerLevel As Integer)
			If startPage Is Nothing Then Return
			Dim layerElements = New List(Of ElementBase)

			Dim templ = startPage.XBody.Templates(TemplateName)
			' Inserting at the front while the recursion unwinds leaves Templates(k) as the
			' template of layer k, with Templates(0) the page's own.
			Templates.Insert(0, templ)

			Dim lineIndex = -1
			For Each templateLine In templ.TemplateLines
				lineIndex += 1
				' Each layer's elements are appended together, so AllElements lists deeper layers
				' before shallower ones.
				layerElements.AddRange(templateLine.Elements)
				Dim inheritedLinesAfter = 0
				If Not GetLayerInheritedLinesPositions(baseLayerLevel).TryGetValue(lineIndex, inheritedLinesAfter) Then inheritedLinesAfter = 0 'Not inherited
				AddLine(templateLine, lineIndex, baseLayerLevel, inheritedLinesAfter)
			Next

			AllElements.AddRange(layerElements)
		End Sub

		Private Function AddLine(templateLine As TemplateLine, lineIndex As Integer, baseLayerLevel As Integer, inheritedLinesToInsertAfter As Integer) As TemplateFusionMultiLayers.TemplateLineWrapper
			Dim nLine As New TemplateLineWrapper(Me, templateLine, baseLayerLevel)
			nLine.OrigLineIndex = lineIndex
			Lines.Add(nLine)

			' Because Lines is filled deepest layer first, the inherited counterpart is already
			' present here, and SetParentChain attaches the new line at the bottom of its chain.
			If Not String.IsNullOrEmpty(templateLine.InheritedID) Then
				'This line has an inherited counterpart, find it
				For Each l In Lines
					If String.Equals(l.LineID, templateLine.InheritedID) Then
						nLine.SetParentChain(l)
					End If
				Next
			End If

			Return nLine
		End Function
		''' <summary>
		''' Builds LinesInOrder by folding in one layer at a time. Each working list is kept
		''' reversed, last line first, so items can be taken from the front, and the result is
		''' reversed once at the end. A layer's lines are walked from last to first; before the line
		''' at index i, as many unplaced older lines as the map gives for i are moved over, so they
		''' land right after it. Example: older order X, Y, Z, this layer A, B, map {0: 2}: the
		''' build is B, Z, Y, A, X and the final order X, A, Y, Z, B.
		''' </summary>
		Private Sub OrderLines()

			' Zero or one line needs no interleaving.
			If Lines.Count < 2 Then
				LinesInOrder.Clear()
				LinesInOrder.AddRange(Lines)
				Return
			End If

			'Start Gather lines by layer
			Dim levels = New Dictionary(Of Integer, List(Of TemplateLineWrapper))
			For Each lnW In Lines
				Dim level = lnW.LayerLevel
				Dim lvLines As List(Of TemplateLineWrapper) = Nothing
				If Not levels.TryGetValue(level, lvLines) Then
					lvLines = New List(Of TemplateLineWrapper)
					levels.Add(level, lvLines)
				End If

				' Inserting at the front stores each layer's lines in reverse.
				lvLines.Insert(0, lnW)
			Next

			Dim layers = New List(Of Integer)(levels.Keys)

			Dim linesOrdered = New List(Of TemplateLineWrapper)
			Dim levelIndex = -1
			For Each lvLevel In layers
				levelIndex += 1

				' The first level met in Lines is the deepest layer, whose lines start the build
				' unchanged.
				If levelIndex = 0 Then
					'Simple case, first level, do nothing, just add lines
					linesOrdered.AddRange(levels(lvLevel))
				ElseIf lvLevel < Templates.Count Then
					'Interlaced case, layer that can have inherited lines
					Dim templt = Templates(lvLevel)
					Dim inhLines = GetLayerInheritedLinesPositions(lvLevel)

					Dim thisLayer = New List(Of TemplateLineWrapper)(levels(lvLevel))
					Dim olderLayer = New List(Of TemplateLineWrapper)(linesOrdered)
					linesOrdered = New List(Of TemplateLineWrapper)

					Dim lineIndex = thisLayer.Count
					While lineIndex > 0
						lineIndex -= 1
						Dim nInheritedLinesAfter = 0
						If inhLines.TryGetValue(lineIndex, nInheritedLinesAfter) Then
							' Stops when the older lines run out, so a map count larger than what
							' is left is clamped.
							While nInheritedLinesAfter > 0 And olderLayer.Count > 0
								nInheritedLinesAfter -= 1
								linesOrdered.Add(olderLayer(0))
								olderLayer.RemoveAt(0)
							End While
						End If

						' A line with a Parent is represented by the head of its fusion chain,
						' which renders through its children, so it is not listed on its own.
						If thisLayer(0).Parent Is Nothing Then linesOrdered.Add(thisLayer(0))
						thisLayer.RemoveAt(0)
					End While
					' Older lines not claimed by any index end up before this layer's first line
					' in the final order.
					While olderLayer.Count > 0
						linesOrdered.Add(olderLayer(0))
						olderLayer.RemoveAt(0)
					End While

				End If

			Next

			linesOrdered.Reverse()
			_LinesInOrder = linesOrdered

		End Sub

		''' <summary>
		''' Absolute mode renders the collected elements of every layer sorted by coordinates,
		''' ignoring lines; a failing element is logged and the rest still render. Flow mode renders
		''' LinesInOrder, and a single try covers the whole loop, so one exception stops the
		''' remaining lines.
		''' </summary>
		Private Sub RenderCollected(writer As HtmlWriter, positionType As CssEnum.PositionMode)
			If AllElements.Count = 0 Then Return

			'Positional rendering is more messy, no support for layers
			If positionType = CssEnum.PositionMode.absolute Then
				' Sorts the cached list in place, so AllElements keeps this order until the next
				' sync.
				ElementBase.SortByCoordinates(_AllElements)

				For Each el In AllElements
					Try
						' In export render mode, elements not visible for the page culture are
						' skipped.
						If ParentElement.Page.RenderMode = Page.EnuTypeRenderMode.Export AndAlso Not el.IsVisiblePerLanguage(ParentElement.Page.Culture) Then
							Continue For
						End If
						el.PositionType = CssEnum.PositionMode.absolute
						el.Render(writer)
					Catch ex As Exception
						OEBug.Capture(ex, True, True, "")
					End Try
				Next
			Else
				'Flow rendering, use lines to preserve structure
				Try
					If Lines.Count = 0 Then Return

					For Each lnW In LinesInOrder
						lnW.Render(writer, ParentElement, positionType)
					Next
				Catch ex As Exception
					OEBug.Capture(ex, True, True, "")
				End Try
			End If
		End Sub

		''' <summary>
		''' Inverse of OrderLines for layer 0. Page-level lines become the page template's lines,
		''' and each run of other-layer lines after a page line becomes that line's gap in a new
		''' position map. A run before the first page line is dropped, since OrderLines places
		''' unclaimed older lines first anyway. Example: X, A, Y, Z, B with A and B at level 0 gives
		''' lines A, B and map {0: 2}.
		''' </summary>
		Private Sub SyncToTemplate()
			' With fewer than two entries the stored template is left unchanged.
			If LinesInOrder.Count < 2 Then Return

			Dim templateLines = New List(Of TemplateLine)
			Dim currGap = 0
			Dim inheritedPositions = New Dictionary(Of Integer, Integer)
			For Each ln In LinesInOrder
				If ln.LayerLevel = 0 Then
					If templateLines.Count > 0 AndAlso currGap > 0 Then inheritedPositions(templateLines.Count - 1) = currGap
					templateLines.Add(ln.TemplateLine)
					currGap = 0
					' A page line fused under an inherited line also saves its merged element
					' order.
					If ln.Parent IsNot Nothing Then ln.SyncElementsOrderToTemplateLine()
				Else
					' A chain whose bottom is a page line contributes that page line here, because
					' it is not listed by itself; the chain still counts toward the gap.
					If ln.IsFusionedWithThisPageLine Then templateLines.Add(ln.GetBottomChild.TemplateLine) 'Add bottom child to template lines
					currGap += 1
				End If
			Next
			If currGap > 0 Then inheritedPositions(templateLines.Count - 1) = currGap 'flush remaining gap

			' Replaces the page template's lines and position map together.
			Templates(0).TemplateLines.Clear()
			Templates(0).TemplateLines.AddRange(templateLines)
			InheritedLinesPositions = inheritedPositions
		End Sub

		' ******************************************************************************************************************
		' ******************************************************************************************************************
		' ******************************************************************************************************************
		' ************************************************** HELPER METHODS ************************************************
		' ******************************************************************************************************************
		' ******************************************************************************************************************
		' ******************************************************************************************************************


		Private Function FindElement_AllLayers(id As String) As ElementBase
			' Searches the elements of every layer by ID and returns the first match.
			For Each el In AllElements
				If String.Equals(el.ID, id) Then Return el
			Next
			Return Nothing
		End Function
		''' <summary>
		''' Relies on the element's TemplateLine pointing at its owning line; flow rendering of
		''' fused lines sets it that way.
		''' </summary>
		Private Function FindElementLine_AllLayers(id As String) As TemplateLine
			Dim el = FindElement_AllLayers(id)
			If el Is Nothing Then Return Nothing
			Return el.TemplateLine
		End Function
		Private Function FindElementLineID_AllLayers(id As String) As String
			Dim ln = FindElementLine_AllLayers(id)
			If ln Is Nothing Then Return Nothing
			Return ln.ID
		End Function

		Private Function FindLineWrapper(lineID As String) As TemplateLineWrapper
			If String.IsNullOrEmpty(lineID) OrElse Lines.Count = 0 Then Return Nothing
			For Each ln In Lines
				If String.Equals(ln.LineID, lineID) Then Return ln
			Next
			Return Nothing
		End Function
		''' <summary>
		''' Maps an element ID to the wrapper of the line holding it, through the element's
		''' TemplateLine ID; Nothing when either lookup fails.
		''' </summary>
		Private Function FindElementLineWrapper(id As String) As TemplateLineWrapper
			Return FindLineWrapper(FindElementLineID_AllLayers(id))
		End Function

		''' <summary>
		''' Returns the position of the given line in LinesInOrder, or -1 when it is not listed.
		''' </summary>
		Private Function FindLineIndexFusioned(line As TemplateLineWrapper) As Integer
			If line Is Nothing Then Return -1
			Dim lnBot = line
			While lnBot.Parent IsNot Nothing
				lnBot = lnBot.Parent
			End While

			Dim index = -1
			For Each ln In LinesInOrder
				index += 1
				If String.Equals(ln.LineID, line.LineID) Then Return index
			Next
			Return -1
		End Function
		''' <summary>
		''' Returns the index, in the page's own template, of the last page-level line at or before
		''' the element's line in the merged order. It returns 0 when no page line precedes it, and
		''' -1 when the merge is not built or the element is unknown. With includingFusionedLines
		''' each chain is judged by its bottom line; otherwise fused lines are skipped.
		''' </summary>
		Friend Function FindPageLinePreceedingElement(elID As String, includingFusionedLines As Boolean) As Integer
			If Not IsOrderedOk Then Return -1

			Dim line As TemplateFusionMultiLayers.TemplateLineWrapper = FindElementLineWrapper(elID)
			If line Is Nothing Then Return -1

			If line.LayerLevel = 0 Then
				' A page-level element already sits in the page template, so its own line index
				' answers directly.
				Dim flatLineIndex As Integer = Templates(0).FindElementLineIndex(elID) 'We don't have to search, this is already a fusioned element
				If flatLineIndex >= 0 Then Return flatLineIndex
			End If

			Dim previousBottomLine As TemplateFusionMultiLayers.TemplateLineWrapper = Nothing
			For Each ln In LinesInOrder
				Dim lCompare As TemplateFusionMultiLayers.TemplateLineWrapper = ln
				If includingFusionedLines Then
					lCompare = lCompare.GetBottomChild
				Else
					If ln.Parent IsNot Nothing OrElse ln.Child IsNot Nothing Then Continue For
				End If

				If lCompare.LayerLevel = 0 Then
					previousBottomLine = lCompare
				End If

				' The loop stops at the element's line or any line in its chain, so
				' previousBottomLine includes that line when it is a page line.
				If Object.Equals(line, lCompare) Then Exit For
				If line.IsFusionedWith(lCompare) Then Exit For
			Next

			If previousBottomLine Is Nothing Then Return 0

			'Return the previous Line of the page
			Return Templates.Item(0).FindLineIndex(previousBottomLine.TemplateLine)
		End Function


		''' <summary>
		''' Element-level counterpart for fused lines. It returns the page-template index of the
		''' last page-level element at or before the element, in the merged order of its chain's
		''' bottom line, or 0 if none precedes it. It returns -1 when the merge is not built, the
		''' element is unknown, or the chain does not end in a page line.
		''' </summary>
		Friend Function FindPageElementPreceedingBaseLayerElement(elID As String) As Integer
			If Not IsOrderedOk Then Return -1

			Dim line As TemplateFusionMultiLayers.TemplateLineWrapper = FindElementLineWrapper(elID)
			If line Is Nothing Then Return -1

			If line.LayerLevel = 0 Then 'Here we should return the index of the element in the original template
				Return Templates.Item(0).FindElementIndex(elID) 'We don't have to search, this is already a fusioned element
			End If

			line = line.GetBottomChild

			'Base layer element should be at the bottom of the line so:
			If line.LayerLevel <> 0 Then Return -1

			' Builds the merged element order only if this line has none yet.
			line.SyncElementsOrderFromTemplateLineIfNeeded()

			Dim previousElement As ElementBase = Nothing
			For Each el In line.ElementsInOrder
				If el.LayerLevel = 0 Then previousElement = el.Element
				If String.Equals(el.ElementID, elID) Then Exit For
			Next

			If previousElement Is Nothing Then Return 0

			'Return the previous element of the page
			Return Templates.Item(0).FindElementIndex(previousElement.ID)
		End Function

		Private Function RemoveLineFromOrderedList(lineID As String, Optional onlyIfNoParent As Boolean = True) As TemplateLineWrapper
			Dim wLine = FindLineWrapper(lineID)
			If wLine Is Nothing Then Return Nothing
			If onlyIfNoParent AndAlso wLine.Parent IsNot Nothing Then Return Nothing
			LinesInOrder.Remove(wLine)
			Return wLine
		End Function
		Private Sub AddLineToOrderedList(line As TemplateLineWrapper, index As Integer)
			' A negative index, as produced when a reference is not found, leaves the line out.
			If line Is Nothing OrElse index < 0 Then Return
			LinesInOrder.Insert(index, line)
		End Sub

	#End Region

		''' <summary>
		''' Pairs an element with the layer level of the line it was read from, so that the merged
		''' order can tell page elements (level 0) from inherited ones when it is saved back.
		''' </summary>
		Friend Class ElementWrapper
			Private _Element As ElementBase
			Friend LayerLevel As Integer

			Friend ReadOnly Property Element As ElementBase
				Get
					Return _Element
				End Get
			End Property

			Friend ReadOnly Property ElementID As String
				Get
					Return _Element.ID
				End Get
			End Property

			Friend Sub New(element As ElementBase, layerLevel As Integer)
				_Element = element
				Me.LayerLevel = layerLevel
			End Sub
		End Class

		''' <summary>
		''' Wraps one template line of one layer. As AddLine links them, Parent is the inherited
		''' line it is fused with and Child is the line fused under it. ElementsInOrder caches the
		''' merged element order of the chain up to this line.
		''' </summary>
		Friend Class TemplateLineWrapper
			Private _ParentTemplate As TemplateFusionMultiLayers
			Public Property TemplateLine As TemplateLine
			Private _LineID As String
			Public Property Parent As TemplateLineWrapper
			Public Property Child As TemplateLineWrapper
			Public Property OrigLineIndex As Integer
			Friend LayerLevel As Integer
			Private _ElementsInOrder As List(Of ElementWrapper) ' Ordered Elements collection

			Friend ReadOnly Property LineID As String
				Get
					If Me.TemplateLine Is Nothing Then Return Nothing
					Return Me.TemplateLine.ID
				End Get
			End Property

			Public ReadOnly Property ElementsInOrder As List(Of ElementWrapper)
				Get
					If _ElementsInOrder Is Nothing Then _ElementsInOrder = New List(Of ElementWrapper)
					Return _ElementsInOrder
				End Get
			End Property

			Friend Sub New(parentTemplate As TemplateFusionMultiLayers, line As TemplateLine, layerLevel As Integer)
				_ParentTemplate = parentTemplate
				SetLine(line, layerLevel)
			End Sub

			Friend Sub SetLine(line As TemplateLine, layerLevel As Integer)
				Me.TemplateLine = line
				_LineID = line.ID
				Me.LayerLevel = layerLevel
			End Sub

			Friend Sub Render(writer As HtmlWriter, parentElement As ElementBase, positionType As CssEnum.PositionMode)
				If Me.TemplateLine Is Nothing Then Return
				' A chain renders once, through its bottom line, so the head listed in
				' LinesInOrder hands off to its child.
				If Child IsNot Nothing Then
					Child.Render(writer, parentElement, positionType)
					Return
				End If
				Dim elements = Me.TemplateLine.Elements
				' Child is Nothing at this point, so this holds exactly for lines with a Parent.
				Dim isFusionedInOrder = Parent IsNot Nothing OrElse Child IsNot Nothing

				If isFusionedInOrder Then
					SyncElementsOrderFromTemplateLineIfNeeded()
					elements = GetOrderedElementList()
				End If

				writer.WriteOpenTag("div")
				writer.WriteAttribute("class", parentElement.GetClassTemplateLine(Me.TemplateLine))
				writer.WriteCloseTag()
				Dim totCount = elements.Count
				For Each el In elements
					' Counting down before rendering leaves totCount at 0 for the last element, so
					' in relative mode every element except the last gets an inline-block break.
					totCount -= 1
					' Any non-zero render mode skips elements not visible for the page culture.
					If parentElement.Page.RenderMode <> 0 AndAlso Not el.IsVisiblePerLanguage(parentElement.Page.Culture) Then
						Continue For
					End If
					el.PositionType = positionType
					If Not isFusionedInOrder Then
						el.TemplateLine = Me.TemplateLine
					Else
						' A fused line's elements come from several template lines, so each one is
						' pointed at its own line rather than this one.
						el.TemplateLine = _ParentTemplate.FindElementLine_AllLayers(el.ID)
					End If

					Try
						If positionType = CssEnum.PositionMode.relative And totCount > 0 Then
							el.RenderInlineBlockBreak = True
						End If
						el.Render(writer)
					Catch ex As Exception
						OEBug.Capture(ex, True, True, "")
					End Try
				Next
				writer.WriteEndTag("div", False)
			End Sub

			''' <summary>
			''' Attaches this line at the bottom of the chain below parent, and stops early if this
			''' line is already a child there. After more than 1000 steps the chain is treated as
			''' circular and cut at the current link. With applyToOriginalTemplateLine the fusion is
			''' also recorded in the page's template.
			''' </summary>
			Friend Sub SetParentChain(parent As TemplateLineWrapper, Optional applyToOriginalTemplateLine As Boolean = False)
				'Check that this fusionation is not circular
				Dim breaker = 0
				While parent.Child IsNot Nothing AndAlso parent.Child.LineID <> LineID
					breaker += 1
					If breaker > 1000 Then
						parent.Child.Parent = Nothing
						parent.Child = Nothing
						Exit While
					End If
					parent = parent.Child
				End While

				Me.Parent = parent
				parent.Child = Me
				If applyToOriginalTemplateLine Then _ParentTemplate.Templates(0).FusionWithInheritedLine(LineID, parent.TemplateLine)
			End Sub

			Friend Function GetBottomChild() As TemplateLineWrapper
				Dim lFound = Me
				While lFound.Child IsNot Nothing
					lFound = lFound.Child
				End While
				Return lFound
			End Function

			''' <summary>
			''' True when the other line's ID appears in this line's chain, walking up from the
			''' bottom, on any line other than this one.
			''' </summary>
			Friend Function IsFusionedWith(otherLineInFusionChain As TemplateLineWrapper) As Boolean
				Dim lBottom = GetBottomChild()
				While lBottom IsNot Nothing
					If lBottom.LineID <> Me.LineID And lBottom.LineID = otherLineInFusionChain.LineID Then
						Return True
					End If

					lBottom = lBottom.Parent
				End While
				Return False
			End Function

			Friend Function IsFusionedWithThisPageLine() As Boolean
				Return GetBottomChild.LayerLevel = 0
			End Function

			Friend Sub SyncElementsOrderFromTemplateLineIfNeeded()
				' An empty list means the order was never built or was drained by a child's
				' rebuild.
				If ElementsInOrder.Count = 0 Then SyncElementsOrderFromTemplateLine()
			End Sub
			Friend Sub SyncElementsOrderFromTemplateLine()
				SyncElementsOrderRecursive()
			End Sub

			Friend Function FindIndexInOrderedList(elID As String) As Integer
				Dim elIndex = -1
				For Each el In ElementsInOrder
					elIndex += 1
					If el.ElementID = elID Then Return elIndex
				Next

				Return -1
			End Function

			Private Function FindElementWrapper(element As ElementBase) As ElementWrapper
				For Each el In ElementsInOrder
					If element.ID = el.ElementID Then Return el
				Next
				Return Nothing
			End Function
			Friend Function RemoveElementFromOrderedList(element As ElementBase) As ElementWrapper
				Dim elWrapper = FindElementWrapper(element)
				If elWrapper IsNot Nothing Then ElementsInOrder.Remove(elWrapper)
				Return elWrapper
			End Function
			Friend Sub AddElementToOrderedList(elWrapper As ElementWrapper, index As Integer)
				If elWrapper Is Nothing OrElse index < 0 Then Return
				ElementsInOrder.Insert(index, elWrapper)
			End Sub

			Friend Function GetOrderedElementList() As List(Of ElementBase)
				Dim elements = New List(Of ElementBase)
				For Each el In ElementsInOrder
					elements.Add(el.Element)
				Next
				Return elements
			End Function

			Private Function _WrapElement(element As ElementBase) As ElementWrapper
				Return New ElementWrapper(element, LayerLevel)
			End Function
			Private Function _WrapElementList(elements As List(Of ElementBase)) As List(Of ElementWrapper)
				Dim wElements = New List(Of ElementWrapper)
				For Each el In elements
					wElements.Add(_WrapElement(el))
				Next

				Return wElements
			End Function

			''' <summary>
			''' Merges elements with the same reverse-and-drain interleave as OrderLines. The
			''' parent's merged list is built first. Then, for each own element from last to first,
			''' as many parent elements as this line's InheritedPositions gives for its index are
			''' placed right after it, and leftover parent elements go before the first own element.
			''' Own elements are tagged with this line's level, while parent ones keep theirs.
			''' </summary>
			Private Sub SyncElementsOrderRecursive()

				ElementsInOrder.Clear()
				Dim elements = _WrapElementList(TemplateLine.Elements)
				If Parent Is Nothing Then
					_ElementsInOrder = elements
					Return
				End If

				Parent.SyncElementsOrderRecursive()
				' This is the parent's own list, not a copy, so reversing and draining it below
				' leaves the parent's ElementsInOrder empty.
				Dim parentElements = Parent.ElementsInOrder

				Dim positionBelow = TemplateLine.InheritedPositions
				Dim newElements = New List(Of ElementWrapper)

				elements.Reverse()
				parentElements.Reverse()

				Dim count = elements.Count
				While count > 0
					count -= 1

					Dim inheritedElements = 0
					If positionBelow.Positions.TryGetValue(count, inheritedElements) Then
						While inheritedElements > 0 And parentElements.Count > 0
							inheritedElements -= 1
							newElements.Add(parentElements.Item(0))
							parentElements.RemoveAt(0)
						End While
					End If

					newElements.Add(elements(0))
					elements.RemoveAt(0)
				End While

				While parentElements.Count > 0
					newElements.Add(parentElements.Item(0))
					parentElements.RemoveAt(0)
				End While

				newElements.Reverse()
				_ElementsInOrder = newElements

			End Sub

			''' <summary>
			''' Saves the merged order back into this line. Level 0 elements become the line's
			''' elements, and each run of other-level elements after one of them becomes a gap count
			''' at that element's index; a leading run is dropped. Example: P1, I1, I2, P2, I3 gives
			''' elements P1, P2 and map {0: 2, 1: 1}. With fewer than two merged elements only the
			''' map is cleared.
			''' </summary>
			Friend Sub SyncElementsOrderToTemplateLine()
				SyncElementsOrderFromTemplateLineIfNeeded()

				TemplateLine.InheritedPositions.Positions.Clear()
				If ElementsInOrder.Count < 2 Then Return

				Dim lineElements = New List(Of ElementBase)
				Dim currGap = 0
				Dim inheritedPositions = New Dictionary(Of Integer, Integer)
				For Each el In ElementsInOrder
					If el.LayerLevel = 0 Then
						If lineElements.Count > 0 AndAlso currGap > 0 Then inheritedPositions(lineElements.Count - 1) = currGap
						lineElements.Add(el.Element)
						currGap = 0
					Else
						currGap += 1
					End If
				Next
				If currGap > 0 Then inheritedPositions(lineElements.Count - 1) = currGap 'flush remaining gap

				Me.TemplateLine.Elements.Clear()
				Me.TemplateLine.Elements.AddRange(lineElements)
				Me.TemplateLine.InheritedPositions.Positions = inheritedPositions
			End Sub

		End Class

		''' <summary>
		''' Describes a drop target: the reference element, its line, and the side that the moved
		''' items go to.
		''' </summary>
		Friend Class InsertPosInfo
			Friend RefElementID As String
			Friend RefLineID As String
			Friend Side As Page.EnuSideName

			Public Sub New(elementID As String, lineID As String, side As Page.EnuSideName)
				RefElementID = elementID
				RefLineID = lineID
				Me.Side = side
			End Sub
		End Class

		''' <summary>
		''' Maps an item index in a layer's own list to the number of inherited items placed right
		''' after that item; it is serializable along with the template.
		''' </summary>
		<Serializable>
		Friend Class InheritedPositions
			Private _Positions As Dictionary(Of Integer, Integer)

			Public ReadOnly Property IsActive As Boolean
				Get
					Return _Positions IsNot Nothing AndAlso _Positions.Count > 0
				End Get
			End Property

			Public Property Positions() As Dictionary(Of Integer, Integer)
				Get
					If _Positions Is Nothing Then _Positions = New Dictionary(Of Integer, Integer)
					Return _Positions
				End Get
				Set(value As Dictionary(Of Integer, Integer))
					_Positions = value
				End Set
			End Property

			''' <summary>
			''' Keeps the map aligned when the item at delIndex is removed. Keys at or above it
			''' shift down by one, and the deleted item's gap is added to the previous item's gap
			''' when that item has an entry. Example: {0: 1, 1: 2} deleting 1 gives {0: 3}; {1: 2,
			''' 3: 1} deleting 1 gives {0: 2, 2: 1}. Ascending order makes each key move into a slot
			''' already vacated.
			''' </summary>
			Friend Sub OnDelete(delIndex As Integer)
				If delIndex < 0 OrElse Not IsActive Then Return
				Dim keys = New List(Of Integer)(Positions.Keys)
				keys.Sort()
				For Each ln In keys
					If ln >= delIndex Then
						If ln = delIndex AndAlso ln > 0 AndAlso Positions.ContainsKey(ln - 1) Then
							Positions(ln - 1) += Positions(ln)
						Else
							Positions(ln - 1) = Positions(ln)
						End If
						Positions.Remove(ln)
					End If
				Next
			End Sub

			'Inserts after index... Example: if insIndex = 0 then insert after line 0
			Friend Sub OnInsert(insIndex As Integer, Optional numInheritedAfter As Integer = -1)
				' Keys at or above insIndex shift up by one, in descending order so that no entry
				' is overwritten. When numInheritedAfter is given and the previous item has a gap,
				' that gap is split: the new item gets up to numInheritedAfter of it and the
				' previous item keeps the rest. Example: {0: 3} with OnInsert(1, 1) gives {0: 2,
				' 1: 1}. An empty map is left as is.
				If insIndex < 0 OrElse Not IsActive Then Return
				Dim keys = New List(Of Integer)(Positions.Keys)
				keys.Sort()
				keys.Reverse()
				For Each ln In keys
					If ln >= insIndex Then
						Positions(ln + 1) = Positions(ln)
						Positions.Remove(ln)
					End If
				Next
				If numInheritedAfter >= 0 Then
					Dim currBefore As Integer = 0
					If Positions.TryGetValue(insIndex - 1, currBefore) AndAlso currBefore > 0 Then
						'Number of lines to inherit is less than current configuration
						If numInheritedAfter > currBefore Then numInheritedAfter = currBefore
						Dim remaining = currBefore - numInheritedAfter
						Positions(insIndex) = numInheritedAfter
						If remaining > 0 Then
							Positions(insIndex - 1) = remaining
						Else
							Positions.Remove(insIndex - 1)
						End If
					End If
				End If
			End Sub

		End Class

	End Class
End Namespace
