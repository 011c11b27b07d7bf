' Static helpers for the page editor. They fetch web pages through a WebClient that requests
' compressed responses, create element instances by reflection, strip wrapper tags from scripts
' and wrap them in marker comments for editing, pass live style and HTML refreshes to the edit
' form on its UI thread, escape property text, build a sitemap from the last links map, and sort
' elements by buffered coordinates. Many members read BaseForm.CurrentFrmPageEdit and do nothing,
' or return False, when it is Nothing. CreateScriptBlock relies on ClearScript, which relies on
' ClearBalise.
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports System.Text.RegularExpressions
Imports zenleTro.WebElement
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.DataType
Imports System.Net
Imports zenleTro.WebElement.Common.Attributes

Namespace Tools
    Public Class WebElem

        Private _BaseMediaQueries As Dictionary(Of String, WebElement.Common.MediaQuery)

        ''' <summary>
        ''' Throws for non-HTTP addresses, and can force the request's protocol version to whatever
        ''' SetHTTPVersion last selected.
        ''' </summary>
        Private Class AutoGzipDeflateWebClient ' A WebClient that asks for Gzip/deflate and decompresses the response
            Inherits WebClient

            ''' <summary>
            ''' 0 keeps the request's default version, 1 forces HTTP/1.0 and 2 forces HTTP/1.1.
            ''' </summary>
            Private _HTTPProtocolVersion As Integer = 0

            Public Sub New()
                MyBase.New()
            End Sub

            Public Sub SetHTTPVersion(ByVal v As Version)
                ' Nothing, or any version other than 1.0 and 1.1 (for example 2.0), leaves the
                ' field unchanged, so the request keeps its default version.
                If v Is Nothing = False Then
                    If HttpVersion.Version10.CompareTo(v) = 0 Then
                        _HTTPProtocolVersion = 1 ' HTTP/1.0
                    ElseIf HttpVersion.Version11.CompareTo(v) = 0 Then
                        _HTTPProtocolVersion = 2 ' HTTP/1.1
                    End If
                End If
            End Sub

            ''' <summary>
            ''' WebClient calls this for every request it sends, so each download gets the
            ''' decompression and version settings.
            ''' </summary>
            Protected Overrides Function GetWebRequest(ByVal address As System.Uri) As WebRequest
                Dim HttpRequest As HttpWebRequest = TryCast(MyBase.GetWebRequest(address), HttpWebRequest)
                If HttpRequest Is Nothing Then
                    Throw New InvalidOperationException("You cannot use this WebClient implementation with an address that is not an http uri.")
                End If

                ' With AutomaticDecompression set, the response body is already decompressed when
                ' DownloadString decodes it to text.
                HttpRequest.AutomaticDecompression = (DecompressionMethods.GZip Or DecompressionMethods.Deflate)
                Select Case _HTTPProtocolVersion
                    Case 1
                        HttpRequest.ProtocolVersion = HttpVersion.Version10
                        Exit Select
                    Case 2
                        HttpRequest.ProtocolVersion = HttpVersion.Version11
                        Exit Select
                End Select

                Return HttpRequest
            End Function
        End Class

#Region "Methods"
        ''' <summary>
        ''' Compares the full runtime type names of the selected elements. An empty selection
        ''' returns True, and a missing edit form returns False.
        ''' </summary>
        Friend Shared Function IsSelectedElementsSameType() As Boolean
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Return False
            Dim objType As String = String.Empty
            For Each elem In BaseForm.CurrentFrmPageEdit.Selected.Elements
                ' An empty objType marks the first element, which has nothing to compare against
                ' yet.
                If objType <> String.Empty And objType <> elem.GetType().FullName Then
                    Return False
                End If
                objType = elem.GetType().FullName
            Next
            Return True
        End Function

        ''' <summary>
        ''' Only a direct base class named GElement takes the first branch. Those types get a
        ''' leading unique name, read from the "Data" resources of their assembly, before page,
        ''' parentID and templateName. Every other type must have a constructor taking (page,
        ''' parentID, templateName).
        ''' </summary>
        Friend Shared Function CreateElementInstance(ByVal typeElem As Type, ByVal page As Page, ByVal parentID As String, ByVal templateName As String) As WebElement.Elements.ElementBase

            Dim inst As WebElement.Elements.ElementBase

            If typeElem.BaseType.Name.Equals("GElement") Then
                Dim elemAssembly As System.Reflection.Assembly = Asm.FindAssembly(typeElem.Assembly.FullName)
                Dim man As New System.Resources.ResourceManager("Data", elemAssembly)

                Dim solution_uniqueName As String = man.GetString("UniqueName")
                inst = elemAssembly.CreateInstance(typeElem.FullName, False, Reflection.BindingFlags.Default, Nothing, New Object() {solution_uniqueName, page, parentID, templateName}, Nothing, Nothing)
            Else
                inst = CType(Activator.CreateInstance(typeElem, New Object() {page, parentID, templateName}), WebElement.Elements.ElementBase)
            End If

            Return inst
        End Function

        ''' <summary>
        ''' Shows the shared library form in SelectLink mode with the given configuration. On Yes,
        ''' the passed link is updated in place and returned. Any other result returns Nothing and
        ''' leaves the link unchanged.
        ''' </summary>
        Public Shared Function GetLinkFile(ByVal configBiblio As ConfigBiblio, ByVal link As Link, ByVal culture As String) As Link

            BaseForm.CurrentFrmLibrary.Config = configBiblio
            If BaseForm.CurrentFrmLibrary.ShowDialog(Forms.FrmLibrary.EnuOpenMode.SelectLink) = Windows.Forms.DialogResult.Yes Then
                link.UpdateLink(BaseForm.CurrentFrmLibrary.LinkType, BaseForm.CurrentFrmLibrary.LinkValue, culture)
                Return link
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' On va chercher le contenu d'une page
        ''' </summary>
        Public Shared Function DownloadFile(ByVal url As String, ByRef data As String, Optional resultResponseHeaders As Dictionary(Of String, String) = Nothing, Optional ByVal httpVer As Version = Nothing) As System.Net.HttpStatusCode

            ' Returns OK on success. A WebException with a response returns that response's status
            ' code. A WebException without one, or any other exception, returns NotFound.
            Dim web As AutoGzipDeflateWebClient

            web = New AutoGzipDeflateWebClient()
            ' With httpVer Nothing, the request keeps the default protocol version.
            web.SetHTTPVersion(httpVer)
            web.Headers.Add(HttpRequestHeader.Accept, "text/html, */*")
            web.Headers.Add(HttpRequestHeader.AcceptEncoding, "gzip, deflate")
            web.Headers.Add(HttpRequestHeader.UserAgent, "Mozilla/5.0 (Windows NT 6.3; Win64; x64) AppleWebKit/537.36 (KHTML, like Gecko) Chrome/37.0.2041.4 Safari/537.36")
            web.Headers.Add(HttpRequestHeader.Allow, "text/html, */*")

            Try
                ' Because data is ByRef and is only assigned here, a failed download leaves the
                ' caller's value as it was.
                data = web.DownloadString(url)
                If resultResponseHeaders IsNot Nothing Then
                    ' Cleared first so headers from an earlier call don't mix with this response's
                    ' headers.
                    resultResponseHeaders.Clear()
                    For Each name In web.ResponseHeaders.Keys
                        ' The WebHeaderCollection indexer joins the values of a repeated header
                        ' into one comma-separated string.
                        resultResponseHeaders(name) = web.ResponseHeaders(name)
                    Next
                End If
                Return HttpStatusCode.OK
            Catch ex As System.Net.WebException
                Dim Rep As HttpWebResponse = ex.Response
                If Rep Is Nothing Then
                    Call OEBug.Capture(ex, False, True, "")
                    Return HttpStatusCode.NotFound
                Else
                    ' Only non-OK statuses are logged, but the status is returned either way.
                    If Rep.StatusCode <> HttpStatusCode.OK Then
                        Call OEBug.Capture(ex, False, True, "")
                    End If

                    Return Rep.StatusCode
                End If
            Catch ex As Exception
            End Try

            ' Reached only after an exception other than WebException, which is dropped without
            ' logging.
            Return HttpStatusCode.NotFound
        End Function

        ''' <summary>
        ''' Nothing and empty input come back unchanged; any other text is trimmed. Wrapper tags are
        ''' stripped only when the trimmed text starts with "&lt;" and ends with "&gt;". For
        ''' example, "&lt;script type='x'&gt;f()&lt;/script&gt;" becomes "f()". For PHP, every
        ''' "&lt;?php" and "?&gt;" is removed, wherever it appears.
        ''' </summary>
        Friend Shared Function ClearScript(ByVal type As WebElement.Common.EnuScriptType, ByVal script As String) As String
            If Not String.IsNullOrEmpty(script) Then
                script = script.Trim
                Select Case type
                    Case WebElement.Common.EnuScriptType.Javascript
                        If script.StartsWith("<") And script.EndsWith(">") Then
                            script = ClearBalise(script, "script")
                            script = script.Trim
                        End If
                        Exit Select
                    Case WebElement.Common.EnuScriptType.Css
                        If script.StartsWith("<") And script.EndsWith(">") Then
                            script = ClearBalise(script, "style")
                            script = script.Trim
                        End If
                        Exit Select
                    Case WebElement.Common.EnuScriptType.Php
                        If script.StartsWith("<") And script.EndsWith(">") Then
                            script = script.Replace("<?php", "")
                            script = script.Replace("?>", "")
                            script = script.Trim
                        End If
                        Exit Select
                End Select
            End If
            Return script
        End Function

        ''' <summary>
        ''' Removes the first opening tag, matched case-insensitively from "&lt;" plus the name
        ''' through the next "&gt;". Then it removes every closing tag, also case-insensitively.
        ''' ClearScript only calls this when the text ends with "&gt;", so a "&gt;" always follows
        ''' the match.
        ''' </summary>
        Private Shared Function ClearBalise(ByVal script As String, ByVal baliseName As String) As String
            Dim index = script.IndexOf("<" & baliseName, 0, System.StringComparison.OrdinalIgnoreCase)
            If index > -1 Then
                script = script.Remove(index, script.IndexOf(">", index) - index + 1)
            End If
            Return Replace(script, "</" & baliseName & ">", "", 1, -1, CompareMethod.Text)
        End Function


        ''' <summary>
        ''' Outside edit mode, returns only the cleaned code. In edit mode, wraps it between
        ''' BeginBlock and EndBlock HTML comments that carry the same key, so the editor can find
        ''' the block again in the generated output.
        ''' </summary>
        Public Shared Function CreateScriptBlock(ByVal scriptBlock As WebElement.Common.ScriptBlock, ByVal culture As String, ByVal index As Integer, ByVal max As Integer)

            Dim code As String = scriptBlock.Code.GetValue(culture)
            code = ClearScript(scriptBlock.Type, code)
            Dim rows As Integer
            If Not scriptBlock.Edit Then
                Return code
            Else

                ' "Null" placeholders keep the key's field count fixed when the block has no
                ' owning element.
                Dim eName As String = "Null"
                Dim eID As String = "Null"
                Dim pTemplateName As String = ""
                If scriptBlock.Element IsNot Nothing Then

                    eID = scriptBlock.Element.ID
                    eName = scriptBlock.Element.Name
                    pTemplateName = scriptBlock.Element.PageTemplatePath
                    ' Only the template's bare file name goes into the key.
                    If Not String.IsNullOrEmpty(pTemplateName) Then pTemplateName = OEIO.Path.GetFileNameWithoutExtension(pTemplateName, True, True)
                End If

                Dim key As String
                ' Fields are joined with "|" in a fixed order, and readers of the markers depend
                ' on that order. The last field is the number of LF-separated segments, so "a" &
                ' vbLf & "b" gives 2.
                key = eID & "|" & Convert.ToInt32(scriptBlock.Type) & "|" & Convert.ToInt32(scriptBlock.Position) & "|" & index & "|" & max & "|" & rows & "|" & eName & "|" & scriptBlock.KeyName & "|" & pTemplateName & "|" & code.Split(New Char() {vbLf}).Length
                Return "<!--BeginBlock|" & key & "|-->" & vbCrLf & code & vbCrLf & "<!--EndBlock|" & key & "|-->"
            End If

        End Function

#Region "Element"

        'refresh de.modifs de styles
        Public Shared Sub RefreshStylesElement(ByVal element As WebElement.Elements.ElementBase, ByVal zoneName As String)

            ' BeginInvoke queues the refresh on the form's UI thread and returns at once. A call
            ' already on that thread refreshes synchronously.
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            If BaseForm.CurrentFrmPageEdit.InvokeRequired Then
                BaseForm.CurrentFrmPageEdit.BeginInvoke(New Action(Of WebElement.Elements.ElementBase, String)(AddressOf _RefreshStylesElementZN), New Object() {element, zoneName})
            Else
                Call _RefreshStylesElementZN(element, zoneName)
            End If
        End Sub
        Private Shared Sub _RefreshStylesElementZN(ByVal element As WebElement.Elements.ElementBase, ByVal zoneName As String)

            ' Checked again because the form can be closed between queuing the call and running
            ' it.
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            BaseForm.CurrentFrmPageEdit.LiveUpdateStyles(element, zoneName)
        End Sub

        'refresh de.modifs de styles
        Public Shared Sub RefreshStylesElement(ByVal element As WebElement.Elements.ElementBase)

            ' Same thread marshalling as the zone overload, but without a zone name.
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            If BaseForm.CurrentFrmPageEdit.InvokeRequired Then
                BaseForm.CurrentFrmPageEdit.BeginInvoke(New Action(Of WebElement.Elements.ElementBase)(AddressOf _RefreshStylesElement), New Object() {element})
            Else
                Call _RefreshStylesElement(element)
            End If
        End Sub
        Private Shared Sub _RefreshStylesElement(ByVal element As WebElement.Elements.ElementBase)

            ' Checked again for the same reason as the zone variant.
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            BaseForm.CurrentFrmPageEdit.LiveUpdateStyles(element)

        End Sub

        'change la zone de styles sélectionnée
        Public Shared Sub ChangeSelectedStylesZone(ByVal id As String, ByVal zoneName As String)
            ' Only the selection's zone name changes. No refresh is triggered here.
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            BaseForm.CurrentFrmPageEdit.Selected.ZoneName = zoneName
        End Sub

        'refresh de.modifs de html
        Public Shared Sub RefreshHtmlElement(ByVal element As WebElement.Elements.ElementBase)
            ' Marshals the HTML refresh to the UI thread in the same way as the style refreshes.
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            If BaseForm.CurrentFrmPageEdit.InvokeRequired Then
                BaseForm.CurrentFrmPageEdit.BeginInvoke(New Action(Of WebElement.Elements.ElementBase)(AddressOf _RefreshHtmlElement), New Object() {element})
            Else
                Call _RefreshHtmlElement(element)
            End If
        End Sub
        Private Shared Sub _RefreshHtmlElement(ByVal element As WebElement.Elements.ElementBase)
            ' The form may have closed before the queued call runs.
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            BaseForm.CurrentFrmPageEdit.LiveUpdateHtmlElement(element)

        End Sub

        'Format les str saisies
        Public Shared Function PropertiesTextFormat(ByVal str As String, ByVal progLanguage As Enu.ProgLanguage) As String
            ' For Html, all double quotes are dropped. For Js, single and double quotes get a
            ' backslash, so He said "hi" becomes He said \"hi\". Other languages pass through
            ' unchanged.
            Select Case progLanguage
                Case Enu.ProgLanguage.Html
                    str = str.Replace("""", "")
                    Exit Select
                Case Enu.ProgLanguage.Js
                    str = str.Replace("'", "\'")
                    str = str.Replace("""", "\""")
                    Exit Select
            End Select
            Return str
        End Function
        Public Shared Function PropertiesLocalizableStringFormat(str As LocalizableString, ByVal culture As String, ByVal progLanguage As Enu.ProgLanguage) As LocalizableString
            ' Changes only the given culture's value of the passed instance, and returns that same
            ' instance.
            str.SetValue(PropertiesTextFormat(str.GetValue(culture), progLanguage), culture)
            Return str
        End Function


        'Retourne tous les éléments de la page
        Public Shared Function GetAllElementPage(ByVal withTemplates As Boolean)
            'retourne tous les éléments de la page : avec les templates, les pages
            Return BaseForm.CurrentFrmPageEdit.PageConnection.Page.GetElementsCache(withTemplates)
        End Function
        ''' <summary>
        ''' Same cache lookup as the other overload, but for an explicit page instead of the page
        ''' open in the edit form.
        ''' </summary>
        Public Shared Function GetAllElementPage(ByVal page As Page, ByVal withTemplates As Boolean)
            'retourne tous les éléments de la page : avec les templates, les pages
            Return page.GetElementsCache(withTemplates)
        End Function

#End Region

        'Affecte le sitemap du site depuis le LinksManager
        Public Shared Function AddSiteMap() As Dictionary(Of LocalizableString, Link)

            ' Returns Nothing when there is no links map. Otherwise it maps each page title to an
            ' AutoPage link built from the page's data path.
            Dim sitemap As New Dictionary(Of LocalizableString, Link)

            Dim _LinksManager As LinksMap = Common.LastLinksMap
            If _LinksManager Is Nothing Then Return Nothing

            For Each liPage In _LinksManager.LinksPagesValues
                ' Pages whose data path ends in ".tdat" and pages in the garbage are left out.
                If Not (liPage.DataPagePath.EndsWith(".tdat") Or File.IsInGarbage(liPage.DataPagePath)) Then
                    Dim lk As New Link
                    lk.UpdateLink(Link.EnuLinkType.AutoPage, liPage.DataPagePath, Nothing)
                    Dim titleLink As LocalizableString = liPage.PageTitle
                    If titleLink Is Nothing OrElse titleLink.IsEmpty Then
                        ' An untitled page is listed under its file or folder name.
                        titleLink = New LocalizableString(Path.GetFileOrFolderName(liPage.DataPagePath, False))
                    End If
                    ' Dictionary.Add throws if two titles compare equal as keys.
                    sitemap.Add(titleLink, lk)
                End If
            Next
            Return sitemap


        End Function

        'affect la visibilité par langue
        Public Shared Function IsVisiblePerLanguage(visiblePerLanguage As Dictionary(Of String, Boolean), ByVal culture As String) As Boolean

            ' "DEFAULT" is matched case-sensitively and replaced by the default language's
            ' TrueCode before the lookup.
            Dim cultureTemp As String = culture
            If culture.Equals("DEFAULT") Then cultureTemp = Common.GlobalConfiguration.ListLanguage.GetDefaultLanguage().TrueCode

            ' A culture with no entry counts as visible. Only an explicit False hides the element.
            If visiblePerLanguage.ContainsKey(cultureTemp) Then
                If visiblePerLanguage(cultureTemp) = False Then
                    Return False
                End If
            End If
            Return True

        End Function

#Region "Tri des coordonées d'une liste"

        ''' <summary>
        ''' Compares the buffered criteria only, so the result is only as current as the last reset
        ''' of the buffered coordinates.
        ''' </summary>
        Private Shared Function _CompareElemCoords(ByVal first As WebElement.Elements.ElementBase, ByVal second As WebElement.Elements.ElementBase) As Integer
            Return first.BufferedSortCriteria.CompareTo(second.BufferedSortCriteria)
        End Function

        ''' <summary>
        ''' Rafraichit puis Comparison par rapport aux coordonnees de Fluid
        ''' </summary>
        ''' <param name="elements">Elements à trier (sur place)</param>
        ''' <param name="recalculateCoordinates">Forcer l'extraction des coordonnées par Fluid pour mettre à jour les valeurs tampon</param>
        Public Shared Sub SortElementsByCoords(ByVal elements As List(Of WebElement.Elements.ElementBase), Optional ByVal recalculateCoordinates As Boolean = True)
            ' Nothing and lists with fewer than two elements need no sorting and are left as they
            ' are.
            If elements Is Nothing OrElse elements.Count < 2 Then Return
            ' Refreshes the buffered values before sorting. Callers pass False only when those
            ' values are already current.
            If recalculateCoordinates Then WebElement.Elements.ElementBase.ResetBufferedCoordinates(elements, True)
            ' List.Sort is not stable, so elements with equal criteria may change their relative
            ' order.
            elements.Sort(New Comparison(Of WebElement.Elements.ElementBase)(AddressOf _CompareElemCoords))
        End Sub
#End Region

#End Region

    End Class

End Namespace
