' Page editing and rendering for the page. The move methods relocate elements between template
' lines and neighbouring positions, and the Zindex methods keep absolute-positioned siblings in a
' contiguous stacking range that starts at 1. The anchor methods carry anchor renames into the
' stored links map and into every open editor page, then rebuild the name-to-element table. Render
' regenerates the ScriptManager, runs each element's pre-render hook, writes the full document
' through an HtmlWriter, and post-processes the resulting string. WriteExternalFiles relies on the
' JavaScript buffer that Render fills, so it belongs after a first-pass Render with external CSS.
Imports System.Web
Imports System.Text
Imports System.Text.RegularExpressions
Imports zenleTro.Tools

Namespace WebElement
	Partial Public NotInheritable Class Page
		Implements IDisposable


#Region "DECLARATIONS"
		'<NonSerialized()> Private _ScriptManager As Common.ScriptManager
		'<NonSerialized()> Private _BufferVarJS As String


#End Region


#Region "Old Path.vb"

		''' <summary>
		''' Moves the elements in idArray next to destID on the side named by sideName (Top, Bottom,
		''' Left or Right) and appends an ElementMap entry for each moved element to listElementMap.
		''' The destination is looked up first in the current template, then in the base layer,
		''' where it is accepted only if its parent is XBody; otherwise the method returns without
		''' changing anything.
		''' </summary>
		Friend Sub MoveElementRelToSide(ByVal idArray() As String, ByVal destID As String, ByVal sideName As String, ByRef listElementMap As List(Of WebSite.SiteMap.ElementMap))
			' Enum.Parse raises an exception if sideName is not a member name of EnuSideName.
			Dim eSide As EnuSideName = CType([Enum].Parse(GetType(EnuSideName), sideName), EnuSideName)
			Dim bDestIsXbody As Boolean = False
			Dim infoInsTopLevel As Common.TemplateFusionMultiLayers.InsertPosInfo = Nothing
			Dim eDest As Elements.ElementBase = FindElementByID(destID)
			If eDest Is Nothing Then ' Si l'element dest n'est pas dans le template courant
				eDest = FindBaseLayerElementByID(destID)
				If eDest Is Nothing OrElse eDest.ParentID <> "XBody" Then Exit Sub
				bDestIsXbody = True
			End If
			Dim eDestParent As Elements.ElementBase = FindElementByID(eDest.ParentID)
			If eDestParent Is Nothing Then Exit Sub
			Dim bDestParentsXbody As Boolean = eDestParent.IsXBody
			' Only built when the destination sits directly under XBody; it is passed on so the
			' top-level line order can be recalculated after the move.
			If bDestParentsXbody Then infoInsTopLevel = New Common.TemplateFusionMultiLayers.InsertPosInfo(destID, eDest.TemplateLine.ID, eSide) 'Utilise pour memorise l'ordre des elements

			Dim iLineToInsert As Integer = -1

			' Top and Bottom are line moves and are delegated entirely to MoveElementRelToTemplate
			' with the target line index.
			If eSide = EnuSideName.Top Or eSide = EnuSideName.Bottom Then
				'  --------------------------------
				'  Deplacement en haut ou en bas de l'élément destination.
				If Not bDestIsXbody Then
					iLineToInsert = eDestParent.Templates.FindElementLineIndex(destID)
				Else
					'XBody
					iLineToInsert = XBody.FindElementLineIndex_FusionedLayers(eDest.TemplateName, destID, True, True)
				End If
				' Bottom targets the line after the destination's line; for an XBody destination
				' the fused-layer line index is used unchanged.
				If eSide = EnuSideName.Bottom AndAlso Not bDestIsXbody Then iLineToInsert += 1

				MoveElementRelToTemplate(idArray, eDest.ParentID, eDest.TemplateName, listElementMap, iLineToInsert, infoInsTopLevel)
				Exit Sub

			End If

			' Left and Right moves insert the elements on the destination's line, next to it in
			' the same parent.
			Dim apLastElementToMove As New List(Of Elements.ElementBase)
			' --------------------------------
			' Deplacement a gauche ou à droite de l'élément destination

			' Les elements sont peuvent être depacé simplement si ils sont du meme parent.

			' On clone les elements à deplacer
			For Each id In idArray
				' Moving an element beside itself is refused before any deletion, so the template
				' is left untouched.
				If [String].Equals(id, destID) Then Exit Sub
				Dim ef As Elements.ElementBase = FindElementByID(id)
				If ef IsNot Nothing Then
					apLastElementToMove.Add(ef)
					listElementMap.Add(New WebSite.SiteMap.ElementMap(ef, eDestParent, ef.TemplateName, Nothing))
				End If
			Next

			' Et enfin on delete tous les elements bougés
			For Each id In idArray
				' All elements are removed before any is re-added, so the destination's position
				' is looked up only after the deletions have shifted the indexes.
				DeleteElementByID(id, Nothing, False)
			Next
			Dim iLineL As Integer = -1
			Dim iLineY As Integer = -1 'Line for same after dest if dest is not fusioned
			Dim iLineR As Integer = -1
			Dim iIndexY As Integer = -1
			If Not bDestIsXbody Then
				iLineToInsert = eDestParent.Templates.FindElementLineIndex(destID)
				iIndexY = eDestParent.Templates.FindElementIndex(destID)
			Else
				iLineToInsert = XBody.FindElementLineIndex_FusionedLayers(eDest.TemplateName, destID, True, True)
				iIndexY = XBody.FindElementIndex_FusionedLayers(eDest.TemplateName, destID, True)
				' When the XBody destination has no element index in the fused layers, the first
				' moved element goes on a new line just after the destination's line.
				If iIndexY < 0 Then iLineY = iLineToInsert + 1
			End If
			' Under XBody the element index is dropped and placement relies on the line alone plus
			' the top-level reorder at the end.
			If bDestParentsXbody Then iIndexY = -1
			Dim iIncrement As Integer = 0
			For Each e In apLastElementToMove
				Dim id As String = e.ID
				If iLineY >= 0 Then
					iLineR = -1
				Else
					iLineR = iLineToInsert
				End If
				If bDestParentsXbody Then
					iLineL = -1

				Else

					Select Case eSide
						Case EnuSideName.Left
							iLineL = iIndexY

						Case EnuSideName.Right
							' Right keeps the original order by offsetting each element by how
							' many were already placed. Example: destination at index 2, moving A
							' then B gives A at 3 and B at 4.
							iLineL = iIndexY + iIncrement + 1

					End Select

				End If
				' The element takes the destination's template and parent before AddElement, so it
				' lands in the destination's container.
				e.TemplateName = eDest.TemplateName
				e.ParentID = eDest.ParentID

				AddElement(e, New WebSite.SiteMap.ElementMap, iLineR, iLineL, iLineY, 0, 0, False)
				' After the first element creates the new line, the following elements are added
				' to that line rather than creating further lines.
				If iLineY > -1 Then
					iLineToInsert = iLineY
					iLineY = -1
				End If
				iIncrement += 1

			Next


			If bDestParentsXbody Then
				Me.XBody(eDest.TemplateName).RecalculateLineOrderAfterElementManip(infoInsTopLevel, apLastElementToMove, Nothing)
			End If
		End Sub

		''' <summary>
		''' If the element is first on its line and the line is not the template's first, its whole
		''' line is appended to the previous line and the emptied line deleted, undoing a line
		''' break. Otherwise nothing changes.
		''' </summary>
		Friend Sub MoveControlToBackLine(ByVal id As String)
			Dim ct As Elements.ElementBase = FindElementByID(id)
			Dim box As Elements.ElementBase = FindElementByID(ct.ParentID)
			Dim template As Common.Template = box.Templates(ct.TemplateName)

			Dim iLine As Integer = template.FindElementLineIndex(id)
			If box.Templates.FindElementIndex(id) = 0 AndAlso iLine <> 0 Then
				'Déplacement d'un controle qui est par de retour à la ligne
				'le contrôle deplacé est le premier de la ligne
				' Il faut le deplacer à la ligne précedente
				template.TemplateLines(iLine - 1).Elements.AddRange(template.TemplateLines(iLine).Elements)
				template.DeleteLineAt(iLine)
			End If
		End Sub

		''' <summary>
		''' Breaks the line before the element. When the element is not already first, it and every
		''' element after it on its line are moved to a new line inserted below.
		''' </summary>
		Friend Sub MoveControlToNewLine(ByVal id As String)
			Dim ct As Elements.ElementBase = FindElementByID(id)
			Dim box As Elements.ElementBase = FindElementByID(ct.ParentID)
			Dim template As Common.Template = box.Templates(ct.TemplateName)
			Dim iLine As Integer = template.FindElementLineIndex(id)
			Dim cindex As Integer = box.Templates.FindElementIndex(id)
			Dim line As Integer = iLine + 1
			If cindex <> 0 Then
				'Ajout d'un retour à la ligne avant le controle
				' C'est à dire qu'il est le premier de la ligne
				' il faut ajouter un retour à la ligne avant
				For i As Integer = cindex To template.TemplateLines(iLine).Elements.Count - 1
					' Position cindex is read on each pass, relying on the deletion of the
					' previous element to bring the next one into that position.
					Dim c As Elements.ElementBase = template.TemplateLines(iLine).Elements(cindex)
					DeleteElementByID(c.ID, Nothing, False)
					If i = cindex Then
						' The first moved element creates the new line at index line; the
						' remaining ones are appended to that same line.
						AddElement(c, New WebSite.SiteMap.ElementMap, -1, -1, line, 0, 0, False)
					Else
						AddElement(c, New WebSite.SiteMap.ElementMap, line, -1, -1, 0, 0, False)
					End If
				Next

			End If

		End Sub
#End Region


		''' <summary>
		''' Carries anchor renames (OriginName differing from CurrentName) into the links. The
		''' stored links map is updated and saved first, then the links of every page open in an
		''' editor, and only then is OriginName committed. The old name must still be available for
		''' the replacements, and after the commit the same anchors are no longer seen as renamed.
		''' </summary>
		Friend Sub AnchorsApplyUpdateName()
			Dim l As New List(Of Interfaces.IAnchor)
			Dim ia As Interfaces.IAnchor
			' Construction de la liste des ancres mondifier
			For Each e As Elements.ElementBase In GetElementsCache(False)
				If TypeOf e Is Interfaces.IAnchor Then
					ia = CType(e, Interfaces.IAnchor)
					If String.Equals(ia.OriginName, ia.CurrentName) = False Then
						l.Add(ia)
					End If
				End If
			Next


			If l.Count > 0 Then
				' Traitement des liens pointant vers les ancres qui ont été renommées
				' L'appel GetLinksMap
				Dim lmc As New LinksManager.LinksMapConnection(False)
				Dim map As LinksManager.LinksMap = lmc.LinksMap
				Dim lstDataPagePath As New List(Of String)
				' A template data file (.tdat) is shared by the pages built on it, so links in all
				' those pages are rewritten; a plain page only rewrites its own path.
				If DataPagePath.EndsWith(".tdat") = True Then
					lstDataPagePath = map.FindAllDataPagePathUsedByTemplate(DataPagePath)
				Else
					lstDataPagePath.Add(DataPagePath)
				End If


				For Each aa In l
					'Replace in links de ma page, MAIS aussi des pages de mon templates
					map.ReplaceAllAnchor(lstDataPagePath, aa.OriginName, aa.CurrentName)
				Next

				lmc.SaveLinksMap()

				'Les pages chargés en memoires contiennent aussi des liens peut etre
				For Each frm As Forms.FrmPageEdit In Tools.Frm.GetAllOpenPageEdit
					If frm.PageConnection.Page IsNot Nothing Then
						For Each ea As Elements.ElementBase In frm.PageConnection.Page.GetElementsCache(False)

							For Each f As LinksManager.Link In ea.ReflectFindAllLink()
								'Replace in links de ma page, MAIS aussi des pages de mon templates
								For Each aa In l
									For Each lppath As String In lstDataPagePath
										f.ReplaceAllAnchor(lppath, aa.OriginName, aa.CurrentName)
									Next
								Next

							Next
						Next
					End If
				Next


				For Each aa In l
					aa.OriginName = aa.CurrentName
				Next
			End If
			' Runs even when nothing was renamed, so the anchor table always reflects the current
			' elements.
			AnchorsUpdateList()
		End Sub

		''' <summary>
		''' Mets à jour la liste des ancres
		''' </summary>
		''' <remarks></remarks>
		Friend Sub AnchorsUpdateList()
			' The table is keyed by OriginName and rebuilt from scratch from the full element
			' cache.
			Anchors.Clear()

			For Each e As Elements.ElementBase In GetElementsCache(True)
				If TypeOf (e) Is Interfaces.IAnchor Then
					AnchorsAdd(CType(e, Interfaces.IAnchor).OriginName, e)
				End If
			Next

		End Sub

		''' <summary>
		''' On a duplicate name a critical message box is shown and the first element registered
		''' under that name is kept.
		''' </summary>
		Sub AnchorsAdd(ByVal name As String, ByVal element As Elements.ElementBase)
			If Anchors.ContainsKey(name) Then
				Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0326, vbCrLf, name), Modules.ModMsgBox.MsgBoxType.Critique, "")
			Else
				Anchors.Add(name, element)
			End If
		End Sub

		''' <summary>
		''' Moves an absolute-positioned element to newIndex and shifts the siblings in between by
		''' one to keep the values contiguous. Example: siblings 1..4, moving the element from 2 to
		''' 4 turns 3 and 4 into 2 and 3; moving from 4 to 2 turns 2 and 3 into 3 and 4.
		''' </summary>
		Friend Sub ZindexGo(ByVal id As String, ByVal newIndex As Integer)
			Dim ct As Elements.ElementBase = FindElementByID(id)
			If ct Is Nothing Then Exit Sub
			Dim box As Elements.ElementBase = FindElementByID(ct.ParentID)
			If box Is Nothing Then Exit Sub
			If ct.PositionType <> StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub
			' Valid targets run from ZindexMin (1) to the number of elements in the element's
			' template.
			If newIndex > ZindexMax(ct) OrElse newIndex < ZindexMin() Then Exit Sub
			Dim x As Integer = ct.Zindex
			If x < newIndex Then
				For Each e As Elements.ElementBase In box.Templates(ct.TemplateName).Elements
					If e.Zindex > x AndAlso e.Zindex <= newIndex Then e.Zindex -= 1
				Next
			Else
				For Each e As Elements.ElementBase In box.Templates(ct.TemplateName).Elements
					If e.Zindex >= newIndex AndAlso e.Zindex < x Then e.Zindex += 1
				Next
			End If
			ct.Zindex = newIndex
		End Sub

		''' <summary>
		''' Swaps the element with the sibling holding the next higher value; no change when the
		''' element is already at the maximum.
		''' </summary>
		Friend Sub ZindexNext(ByVal id As String)
			Dim ct As Elements.ElementBase = FindElementByID(id)
			If ct Is Nothing Then Exit Sub
			Dim box As Elements.ElementBase = FindElementByID(ct.ParentID)
			If box Is Nothing Then Exit Sub
			If ct.PositionType <> StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub
			Dim x As Integer = ct.Zindex + 1
			If x <= ZindexMax(ct) Then
				For Each e As Elements.ElementBase In box.Templates(ct.TemplateName).Elements
					If e.Zindex = x Then
						e.Zindex = ct.Zindex
						Exit For
					End If
				Next
				ct.Zindex = x
			End If
		End Sub

		''' <summary>
		''' Swaps the element with the sibling holding the next lower value; no change when the
		''' element is already at 1.
		''' </summary>
		Friend Sub ZindexBack(ByVal id As String)
			Dim ct As Elements.ElementBase = FindElementByID(id)
			If ct Is Nothing Then Exit Sub
			Dim box As Elements.ElementBase = FindElementByID(ct.ParentID)
			If box Is Nothing Then Exit Sub
			If ct.PositionType <> StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub
			Dim x As Integer = ct.Zindex - 1
			If x >= ZindexMin() Then
				For Each e As Elements.ElementBase In box.Templates(ct.TemplateName).Elements
					If e.Zindex = x Then
						e.Zindex = ct.Zindex
						Exit For
					End If
				Next
				ct.Zindex = x
			End If
		End Sub


		''' <summary>
		''' Every sibling below the element moves up one and the element takes 1, so the values
		''' above its old position keep their numbers.
		''' </summary>
		Friend Sub ZindexFirst(ByVal id As String)
			Dim ct As Elements.ElementBase = FindElementByID(id)
			If ct Is Nothing Then Exit Sub
			Dim box As Elements.ElementBase = FindElementByID(ct.ParentID)
			If box Is Nothing Then Exit Sub
			If ct.PositionType <> StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub
			Dim x As Integer = ct.Zindex
			For Each e As Elements.ElementBase In box.Templates(ct.TemplateName).Elements
				If e.Zindex < x Then e.Zindex += 1
			Next
			ct.Zindex = ZindexMin()
		End Sub


		''' <summary>
		''' Every sibling above the element moves down one and the element takes the maximum, which
		''' is the sibling count of its template.
		''' </summary>
		Friend Sub ZindexLast(ByVal id As String)
			Dim ct As Elements.ElementBase = FindElementByID(id)
			If ct Is Nothing Then Exit Sub
			Dim box As Elements.ElementBase = FindElementByID(ct.ParentID)
			If box Is Nothing Then Exit Sub
			If ct.PositionType <> StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub
			Dim x As Integer = ct.Zindex
			For Each e As Elements.ElementBase In box.Templates(ct.TemplateName).Elements
				If e.Zindex > x Then e.Zindex -= 1
			Next
			ct.Zindex = ZindexMax(ct)
		End Sub

		''' <summary>
		''' Closes the gap above the element's value so the remaining siblings stay contiguous; the
		''' element's own value is left as it is.
		''' </summary>
		Friend Sub ZindexRemove(ByVal id As String)
			Dim ct As Elements.ElementBase = FindElementByID(id)
			If ct Is Nothing Then Exit Sub
			Dim box As Elements.ElementBase = FindElementByID(ct.ParentID)
			If box Is Nothing Then Exit Sub
			If ct.PositionType <> StylesManager.CssItems.CssEnum.PositionMode.absolute Then Exit Sub
			For Each e As Elements.ElementBase In box.Templates(ct.TemplateName).Elements
				If e.Zindex > ct.Zindex Then e.Zindex -= 1
			Next
		End Sub
		Friend Function ZindexMax(ByVal [element] As Elements.ElementBase) As Integer
			Dim parent As Elements.ElementBase = FindElementByID([element].ParentID)

			Return ZindexMax(parent, [element])
		End Function
		Friend Function ZindexMax(ByVal parentElement As Elements.ElementBase, ByVal [element] As Elements.ElementBase) As Integer
			' The maximum equals the number of elements in the element's template within that
			' parent, so values stay in the range 1..count.
			Return parentElement.Templates([element].TemplateName).Elements.Count
		End Function
		Friend Function ZindexMin() As Integer
			Return 1
		End Function

		''' <summary>
		''' Adds or removes className in each element's user CSS class list, a space-separated
		''' string. Unknown ids are skipped. Example for add: "a b" plus "c" gives "a b c"; an empty
		''' list plus "c" gives " c", stored trimmed as "c".
		''' </summary>
		Friend Sub addOrRemoveCustomClass(ByVal ids As String(), ByVal className As String, ByVal [add] As Boolean)
			If ids Is Nothing OrElse ids.Length < 1 Then Exit Sub

			For Each id As String In ids
				Dim element As Elements.ElementBase = FindElementByID(id)
				If element IsNot Nothing Then
					Dim sz As StylesManager.StylesZone = element.StylesSkin.BaseDiv
					Dim userClass As String = sz.Config.UserCssClass
					If userClass Is Nothing Then userClass = ""
					Dim classList As String = " " & userClass.Replace("\t", " ").Trim & " "
					Dim newUserClass As String = userClass
					' Padding both sides with spaces makes the test match whole class names only,
					' so "btn" does not match inside "btn-large".
					Dim contains As Boolean = (" " & userClass & " ").Contains(" " & className & " ")

					If [add] Then
						If contains = False Then newUserClass = userClass & " " & className
					Else
						If contains Then newUserClass = (" " & userClass & " ").Replace(" " & className & " ", "").Trim
					End If
					' The style config is written only when the value actually changed.
					If newUserClass <> userClass Then sz.Config.UserCssClass = newUserClass.Trim
				End If
			Next
		End Sub

#Region "Render methods"

		''' <summary>
		''' Export writes the JavaScript buffer kept from the last Render, the PHP variables and the
		''' CSS to their own files; without a list it uses the full element cache.
		''' </summary>
		Friend Sub WriteExternalFiles(Optional ByVal allElements As List(Of Elements.ElementBase) = Nothing)
			If allElements Is Nothing Then allElements = GetElementsCache(True)
			RenderMode = EnuTypeRenderMode.Export
			RenderBufferVarJsToFile()
			RenderVarPhpToFile(allElements)
			RenderCssToFile()
		End Sub

		''' <summary>
		''' Creates the target folder if needed and writes the rendered text. Any exception is
		''' captured and not rethrown, so callers cannot tell a failed write from a successful one.
		''' </summary>
		Friend Sub RenderToFile(ByVal filePath As String, ByVal mode As Page.EnuTypeRenderMode, Optional ByVal includeCss As EnuIncludeCssType = EnuIncludeCssType.ExternalFiles, Optional ByVal count As Integer = 1)
			Try
				Dim d As String = OEIO.Path.GetDirectoryName(filePath, True, True)
				If OEIO.Directory.Exists(d, True, True) = False Then OEIO.Directory.CreateDirectory(d, True, True)
				Dim content As String = Render(mode, includeCss, count)
				OEIO.StreamWriter.WriteText(filePath, content, False, True, True)
			Catch ex As Exception
				OEBug.Capture(ex, True, True, "")
			End Try

		End Sub

		''' <summary>
		''' Builds the whole page as one string. count and includeCss decide whether the JavaScript
		''' buffer is refreshed. On any exception the error is captured and an empty string is
		''' returned; RenderDebugMode is reset whatever happens.
		''' </summary>
		Friend Function Render( _
		 ByVal mode As EnuTypeRenderMode, _
		 Optional ByVal includeCss As EnuIncludeCssType = EnuIncludeCssType.ExternalFiles, _
		 Optional count As Integer = 1 _
		 ) As String

			Dim html As String = Nothing

			Try
				'génère un nouveau script manager
				If _ScriptManager IsNot Nothing Then _ScriptManager.Dispose()
				_ScriptManager = New Common.ScriptManager(Me)
				Dim allElements As List(Of Elements.ElementBase) = GetElementsCache(True)
				Dim allElementsWithTemplate As List(Of Elements.ElementBase) = GetElementsCache(False)

				' Les liens de ce sont pas inclus dans la Map pour question de performance.
				' Lors du render il faut les resynchroniser.
				' Permet aussi si un bug est detecté dans la map de les corriger lor de l'enregistrement
				LinksPage.SyncGE(allElementsWithTemplate)

				' Runs before RenderMode is set and before the element hooks, so the elements see
				' the fixed culture.
				UpdateLanguage.FixDefaultCultureIfChanged(Me, allElements)

				RenderMode = mode
				DB.IsDynamic = DB.IsPageDynamic(allElements, False)


				If String.IsNullOrEmpty(DataPagePath) = True Then
					Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0177, Modules.ModMsgBox.MsgBoxType.Critique, "")
				End If

				If mode = EnuTypeRenderMode.Editor Then
					' In editor mode the anchor table is rebuilt during the element loop below
					' instead of by AnchorsUpdateList.
					Anchors.Clear()
				End If
				ConflictsID.Clear()
				For Each e As Elements.ElementBase In allElements
					' Each element is handled in its own Try, so one failing pre-render hook does
					' not stop the other elements or the page.
					Try
						e.Page = Me
						e.OnPageBeforeRender(mode)
						If mode = EnuTypeRenderMode.Editor AndAlso TypeOf e Is Interfaces.IAnchor Then
							AnchorsAdd(CType(e, Interfaces.IAnchor).OriginName, e)
						End If
						' Elements with an ID conflict are recorded for ShowConflictID in editor
						' mode.
						If e.ConflictsIDNumber > 0 Then ConflictsID.Add(e.ID, e.ID(False))
					Catch ex As Exception
						OEBug.Capture(ex, True, True, "")
					End Try
				Next
				' Set again after the per-element hooks, so the writing steps below always see the
				' requested mode.
				RenderMode = mode
				If mode = EnuTypeRenderMode.Editor Then
					' The editor always embeds all CSS inline, whatever the caller asked for.
					includeCss = EnuIncludeCssType.InternalAll
					ScriptManager.AddSharedScriptFile(Common.EnuSharedScript.openTip)

					' 08/08/2014 : Goal_Page_Prod_Conflict_ID
					ShowConflictID()
				End If

				' The JavaScript variables are buffered only on the first pass with external CSS;
				' WriteExternalFiles later writes this buffer.
				If count = 1 AndAlso includeCss = EnuIncludeCssType.ExternalFiles Then
					_BufferVarJS = RenderVarJs(allElements)
				End If

				Using writer As New Common.HtmlWriter
					RenderScriptManagerScriptBlocks(writer, Common.EnuScriptPosition.StartDocument)


					writer.WriteDocType()

					writer.WriteOpenTag("html")
					writer.WriteAttribute("xmlns", "http://www.w3.org/1999/xhtml")
					RenderCultureAttr(writer)
					writer.WriteCloseTag()
					writer.WriteFullBeginTag("head")
					writer.WriteOpenTag("meta")
					writer.WriteAttribute("http-equiv", "content-type")
					writer.WriteAttribute("content", "text/html; charset=UTF-8")
					writer.WriteSelfCloseTag()
					If mode = EnuTypeRenderMode.Editor Then
						writer.WriteOpenTag("base")
						' In the editor the base URL points at the page's folder on disk, so
						' relative resource paths resolve to the local files.
						writer.WriteAttribute("href", "file:///" & CurrentFolderFullPath & "/")
						writer.WriteSelfCloseTag()
					Else
						If AlwaysOnLinkTop Then
							writer.WriteOpenTag("base")
							writer.WriteAttribute("target", "_top")
							writer.WriteSelfCloseTag()
						End If
					End If
					If Tools.Common.ExpertSiteConfig.EnableGeneratorMeta = True Then
						writer.WriteOpenTag("meta")
						writer.WriteAttribute("name", "generator")
						writer.WriteAttribute("content", "zenleTro (" & Various.FormatedOEVersion(".") & ")")
						writer.WriteSelfCloseTag()
					End If

					Dim pageTitle As String = Me.Title.GetValue(Culture)
					If TitlePagesTemplatesInherits Then
						pageTitle = GetPagesTemplatesTitle() & " " & pageTitle
					End If

					If [String].IsNullOrEmpty(pageTitle) = False Then
						writer.WriteFullBeginTag("title")
						writer.WriteInlineText(HttpUtility.HtmlEncode(pageTitle))
						writer.WriteEndTag("title", False)
					End If
					If mode = EnuTypeRenderMode.Editor Then
						Dim sb As New StringBuilder
						' Script errors in the editor page are forwarded to the hosting
						' application through window.external and then suppressed.
						sb.AppendLine("window.onerror = function(message, fileName, lineNumber) {window.external.RaiseError(message, fileName, lineNumber); return true}")
						If Tools.Common.ModeProd = True Then
							sb.AppendLine("function OELog(txt) {console.log(txt)}")
						Else
							sb.AppendLine("function OELog(txt) {}")
						End If
						RenderAddJsBlock(writer, sb.ToString())
					End If

					RenderAllMeta(writer)

					RenderAllLinksFilesCss(writer, includeCss, allElements)
					writer.WriteBeginConditionalCss("if lte IE 7")
					RenderAddCssFile(writer, "WEFiles/Css/ie7.css", Nothing)
					writer.WriteEndConditionalCss()

					RenderPageInfo(writer)

					RenderAllLinksFilesJs(writer, allElements)
					AddCMSIntegrationCode(Integration.IntegratedPage.EnuIntegrationRenderParts.HeadTags_Late, allElements, writer)

					RenderValidators(writer)

					RenderScriptManagerScriptBlocks(writer, Common.EnuScriptPosition.Header)
					RenderScriptManagerScriptBlocks(writer, Common.EnuScriptPosition.Head)

					If DB.IsDynamic Then DB.RenderPHPDynHeaderInline(writer)


					writer.WriteEndTag("head", False)
					writer.WriteOpenTag("body")
					' A fixed empty form with id XForm is written right after the body opens.
					writer.WriteAttribute("class", GetBodyClass())
					If mode = EnuTypeRenderMode.Export And RenderSubMode = EnuTypeRenderSubMode.Local Then
						writer.WriteAttribute("data-gl", PririRio.DataPageAttr.GetData(Me))
					End If

					writer.WriteCloseTag()

					If DB.IsDynamic Then DB.RenderPHPDynBodyInline(writer)

					writer.WriteOpenTag("form")
					writer.WriteAttribute("id", "XForm")
					writer.WriteAttribute("method", "post")
					writer.WriteAttribute("action", "#")
					writer.WriteCloseTag()
					writer.WriteEndTag("form", False)

					RenderScriptManagerScriptBlocks(writer, Common.EnuScriptPosition.StartBody)
					If mode = EnuTypeRenderMode.Editor Then RenderEditorGlobalSVG(writer)
					XBody.Render(writer)

					' Must run before the EndBody script blocks are written, because it adds its
					' preload block at that position.
					AddPreloadImages()
					RenderScriptManagerScriptBlocks(writer, Common.EnuScriptPosition.EndBody)
					writer.WriteEndTag("body", False)

					writer.WriteEndTag("html", False)

					If mode = EnuTypeRenderMode.Editor Then
						' Polls every 5 ms until WEEdEnd is defined, then calls WEEdStartUp, so
						' editor start-up waits for the editor script to load.
						RenderAddJsBlock(writer, "function StartUpTest() {" &
																"if (typeof WEEdEnd === 'undefined') {setTimeout('StartUpTest()', 5); return;};" &
																" WEEdStartUp()} " &
																"StartUpTest();")
					End If

					' The post-render steps run on the finished string in this order: whitespace
					' compression, then the DB pass, then the integration code.
					html = writer.ReadHtml
					OnEndRender_FixExtraWhitespace(html)

					DB.OnEndRender(html, allElements)

					OnEndRender_AddIntegrationCode(html, allElements)

				End Using

			Catch ex As Exception
				OEBug.Capture(ex, True, True, "")
				html = String.Empty
			Finally
				RenderDebugMode = False
			End Try
			Return html

		End Function


		''' <summary>
		''' Each region opened by OECODE_COMPRESS followed by a key and "--&gt;" runs up to the
		''' matching OECODE_COMPRESS_END with the same key and "--&gt;". Both markers are removed
		''' and runs of blank lines inside are collapsed to one CRLF. Example: "a" CRLF CRLF spaces
		''' CRLF "b" becomes "a" CRLF "b".
		''' </summary>
		Private Sub OnEndRender_FixExtraWhitespace(ByRef code As String)
			' Evolution le 01/05/2016 : Compression des espaces
			Dim p As Integer = code.IndexOf(OECODE_COMPRESS)
			' IndexOf returns -1 when there is no marker; a marker at index 0 also stops
			' processing.
			If p <= 0 Then Exit Sub

			' The regex is built once on first use and kept in a field for later renders.
			If regexpFixEmptyLines Is Nothing Then regexpFixEmptyLines = New Regex("[\r\n](\s*[\r\n])+", RegexOptions.Multiline)
			Dim l1 As Integer = OECODE_COMPRESS.Length
			Dim l2 As Integer = OECODE_COMPRESS_END.Length
			Do While p > 0

				Dim posEnd As Integer = code.IndexOf("-->", p)
				Dim commHeadLen = posEnd + 3 - p
				' The text between the opening marker and its "-->" is the key that identifies the
				' matching end marker, which lets regions be told apart.
				Dim txt As String = code.Substring(p + l1, posEnd - (p + l1))
				Dim commEnd = OECODE_COMPRESS_END & txt & "-->"
				Dim commEndLen = commEnd.Length
				Dim posEndMark = code.IndexOf(commEnd, p)
				' Without a matching end marker the scan stops and the remaining regions are left
				' as they are.
				If posEndMark < p Then Exit Do
				Dim commLen = posEndMark + commEndLen - p
				Dim subt = code.Substring(p + commHeadLen, commLen - commHeadLen - commEndLen)
				If regexpFixEmptyLines.IsMatch(subt) Then
					subt = regexpFixEmptyLines.Replace(subt, vbCrLf)
				End If
				code = code.Substring(0, p) & subt & code.Substring(p + commLen)

				' The search resumes at p because the replacement starts there and is no longer
				' than the removed region.
				p = code.IndexOf(OECODE_COMPRESS, p)
			Loop

		End Sub
		''' <summary>
		''' Writes a hidden zero-size SVG that defines a 4x4 pattern with id svgBackCssSpace, tiled
		''' from an editor image, so other markup can reference it by that id.
		''' </summary>
		Private Sub RenderEditorGlobalSVG(ByVal writer As Common.HtmlWriter)
			writer.WriteOpenTag("svg")
			writer.WriteAttribute("width", "0")
			writer.WriteAttribute("height", "0")
			writer.WriteAttribute("style", "position:absolute;")
			writer.WriteCloseTag()
			writer.WriteOpenTag("defs")
			writer.WriteCloseTag()
			writer.WriteOpenTag("pattern")
			writer.WriteAttribute("id", "svgBackCssSpace")
			writer.WriteAttribute("patternUnits", "userSpaceOnUse")
			writer.WriteAttribute("width", "4")
			writer.WriteAttribute("height", "4")
			writer.WriteCloseTag()
			writer.WriteOpenTag("image")
			writer.WriteAttribute("width", "4")
			writer.WriteAttribute("height", "4")
			writer.WriteAttribute("xlink:href", Utils.EditorModCSSPath() & "/images/HightLightCssSpace.png")
			writer.WriteSelfCloseTag()
			writer.WriteEndTag("pattern", False)

			writer.WriteEndTag("defs", False)
			writer.WriteEndTag("svg", False)
		End Sub

		''' <summary>
		''' In export mode, if images were collected for preloading during the render, adds an
		''' EndBody script block that passes them as a JSON array to preloadImg.
		''' </summary>
		Private Sub AddPreloadImages()
			If RenderMode = EnuTypeRenderMode.Export Then
				If ScriptManager.JSPreloadImages.Count > 0 Then

					Dim s As New Common.ScriptBlock("OEPreloadImages", Common.EnuScriptType.Javascript, Common.EnuScriptPosition.EndBody)
					s.Code.SetValue("$(" & Utils.JsonSerializer(ScriptManager.JSPreloadImages) & ").preloadImg();", Nothing)

					ScriptManager.AddScriptBlock(Nothing, s, Common.EnuScriptWeight.None)
				End If
			End If

		End Sub

#End Region


	End Class

End Namespace
