Imports System.ComponentModel
Namespace WebElement.DataType
    <Serializable> _
    Public Class LocalizableHtml
        Inherits LocalizableString

        ''' <summary>
        ''' Liste des liens de la page (utilisés le WebElement en mode FROALA)
        ''' </summary>
        <Common.Attributes.ConnectableData(Common.Attributes.EnuConnectableDataType.PageLink)> _
        Friend Property Links As Dictionary(Of String, LinksManager.Link)
            Get
                ' The dictionary is created on first read, so Links never returns Nothing, even
                ' after being set to Nothing.
                If _Links Is Nothing Then _Links = New Dictionary(Of String, LinksManager.Link)
                Return _Links
            End Get
            Set(value As Dictionary(Of String, LinksManager.Link))
                _Links = value
            End Set
        End Property
        Private _Links As Dictionary(Of String, LinksManager.Link)

        ''' <summary>
        ''' Déclaration de la variable permettant
        ''' de savoir si la sortie des style CHROME a déjà été appliquée
        ''' Mis à True dès le premier appel à GetHtmlValue
        ''' </summary>
        ''' <remarks></remarks>
        Private _IsCleanHtmlEditChrome As Boolean

        Private _Update001 As Boolean
        Private _Update002 As Boolean
        Private _Update003 As Boolean

        Public Sub New()
            Call SetHtmlValue("", Nothing)
        End Sub

        Public Sub New(ByVal value As String)
            Call SetHtmlValue(value, Nothing)
        End Sub

        Public Sub New(ByVal value As String, ByVal culture As String)
            Call SetHtmlValue(value, culture)
        End Sub

        ''' <summary>
        ''' Retourne une valeur Html de la propriété
        ''' </summary>
        ''' <remarks></remarks>
        Public Function GetHtmlValue(ByVal element As Elements.ElementBase, ByVal propertyName As String) As String

            'Chaque utilisation de l'éditeur IE9 introduit un code "sale" qu'il faut nettoyer après traitement
            If Not _IsCleanHtmlEditChrome Then
                ' These steps act only on the text of element.Page.Culture, and each flag belongs
                ' to the instance, not to a culture. Once a flag is set, a later call with another
                ' culture skips that step. The flags are fields of a Serializable class, so they
                ' are serialized along with the text, and a reloaded instance does not run the
                ' steps again.
                Dim cleanHtml As String = ConvertToChrome(MyBase.GetValue(element.Page.Culture))
                Call MyBase.SetValue(cleanHtml, element.Page.Culture)
                _IsCleanHtmlEditChrome = True
            End If

            'Mise à jour V<1.34 pour nettoyer un problème présent dans de nombreuses balises
            'Suppression d'un code généré par une erreur de jquery/sizzle.js 
            If Not _Update001 Then
                Dim htmlCleaned As String = Update001(MyBase.GetValue(element.Page.Culture))
                Call MyBase.SetValue(htmlCleaned, element.Page.Culture)
                _Update001 = True
            End If

            If Not _Update002 Then
                Dim htmlCleaned As String = Update002(MyBase.GetValue(element.Page.Culture))
                Call MyBase.SetValue(htmlCleaned, element.Page.Culture)
                _Update002 = True
            End If

            ' Must run after ConvertToChrome. That step, through IECleanLocalizableHtmlEditor,
            ' turns font sizes 1 to 6 into classes Fs1 to Fs6, and this step turns those classes
            ' into inline font-size values.
            If Not _Update003 Then
                Dim htmlCleaned As String = Update003(MyBase.GetValue(element.Page.Culture))
                Call MyBase.SetValue(htmlCleaned, element.Page.Culture)
                _Update003 = True
            End If

            'Sortie en fonction du mode d'affichage
            If element.Page.RenderMode = Page.EnuTypeRenderMode.Editor And element.InTemplate() = False Then
                ' Elements in a template get the published form even in the editor.
                Return LocalizableHtml.HtmlExportEdit(element, Me, propertyName)
            Else
                'Sortie Html pour EML/Publication...
                Return LocalizableHtml.HtmlExport(element, Me)
            End If
        End Function

        ''' <summary>
        ''' Retourne la liste des liens
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetLinks() As Dictionary(Of String, LinksManager.Link)
            Return Serialization.Clone(Me.Links)
        End Function

        ''' <summary>
        ''' Définie la valeur Html de la propriété
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetHtmlValue(ByVal value As String, Optional ByVal culture As String = Nothing)
            ' The import runs before ClearOldLink, so the pruning checks the newly stored text
            ' together with the text of every other culture.
            Call MyBase.SetValue(HtmlImport(value), culture)
            Call ClearOldLink()
        End Sub

        Public Sub UpdateLinkId(ByVal oldID As String, ByVal newID As String)
            ' Rewrites the reference in every culture by plain text replacement, so
            ' "oelink:a1|e5|Text" also becomes "oelink:b2|e5|Text". Entries in Links are not
            ' rekeyed here.
            Dim newItems As New Dictionary(Of String, String)
            For Each item In Me.Items
                newItems.Add(item.Key, item.Value.Replace(LocalizableHtml.CreateOelink(oldID), LocalizableHtml.CreateOelink(newID)))
            Next
            Me.Items = newItems
        End Sub

        ''' <summary>
        ''' An existing entry with the same ID is replaced, so the last link added wins. The entry
        ''' survives the next SetHtmlValue only if some culture's text refers to it.
        ''' </summary>
        Friend Sub AddLink(ByVal link As LinksManager.Link)
            If Not Links.ContainsKey(link.ID) Then
                Call Links.Add(link.ID, link)
            Else
                Links(link.ID) = link
            End If
        End Sub

        ''' <summary>
        ''' Efface les anciens liens de la collection Links
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub ClearOldLink()
            ' A link is kept when its "oelink:" reference appears in the text of any culture. The
            ' test is a substring match, so ID "a1" is kept when the text mentions only "a1b". A
            ' link added with AddLink but not yet referenced in any text is dropped here.
            Dim newLinksDictionnary As New Dictionary(Of String, LinksManager.Link)
            For Each link In Links.Values
                For Each lang In Me.Items.Values
                    If lang.Contains(LocalizableHtml.CreateOelink(link.ID)) Then
                        newLinksDictionnary.Add(link.ID, link)
                        Exit For
                    End If
                Next
            Next
            Me.Links = newLinksDictionnary
        End Sub

        ''' <summary>
        ''' Retourne une version Html de la valeur pour l'export du WebElement
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function HtmlImport(ByVal value As String) As String

            ' Nothing and "" are returned unchanged and never reach the parser.
            If String.IsNullOrEmpty(value) Then Return value

            Try

                Dim doc As New HtmlAgilityPack.HtmlDocument

                Call doc.LoadHtml(value)

                doc.OptionFixNestedTags = True
                doc.OptionWriteEmptyNodes = True

                'Recherche de toutes les instructions
                Dim nodes As HtmlAgilityPack.HtmlNodeCollection = doc.DocumentNode.SelectNodes("//*")
                If Not nodes Is Nothing Then
                    ' SelectNodes returns a fixed collection, so renaming or removing nodes inside
                    ' this loop does not disturb the iteration.
                    For Each baliseSpan As HtmlAgilityPack.HtmlNode In nodes

                        'Convertir les balises <FONT> en <SPAN>
                        If baliseSpan.Name.Equals("font") Then baliseSpan.Name = "span"

                        If baliseSpan.Name.Equals("span") Or baliseSpan.Name.Equals("a") Then

                            'Analyse le style et converti les font-size
                            Dim css As New CssParser(baliseSpan.GetAttributeValue("style", String.Empty))

                            'Conversion des font-size nommées en valeurs px
                            For Each block In css.CssList
                                ' Named sizes map to the same pixel scale as classes Fs1 to Fs6 in
                                ' Update003, e.g. "small" becomes 13px, like Fs2. The listed px
                                ' values are kept. Any other value, such as 12px or 1em, also
                                ' passes through unchanged because no case matches. Names and
                                ' values are compared case-sensitively.
                                Select Case block.Name
                                    Case "font-size"
                                        Select Case block.Value
                                            Case "x-small" : block.Value = "10px"
                                            Case "small" : block.Value = "13px"
                                            Case "medium" : block.Value = "16px"
                                            Case "large" : block.Value = "18px"
                                            Case "x-large" : block.Value = "24px"
                                            Case "xx-large" : block.Value = "32px"
                                            Case "10px"
                                            Case "13px"
                                            Case "16px"
                                            Case "18px"
                                            Case "24px"
                                            Case "32px"
                                            ' An excluded block is left out by ToCss, so the
                                            ' property disappears from the style attribute.
                                            Case "-webkit-xxx-large", "inherit", ""
                                                block.Exclude = True
                                        End Select
                                    Case Else
                                        ' For every other property, only the exact value "inherit"
                                        ' is dropped.
                                        If block.Value.Equals("inherit") Then block.Exclude = True

                                End Select

                            Next

                            'Pour les balises span on supprime les attributs inutiles au WE
                            Dim style As String = css.ToString
                            If String.IsNullOrEmpty(style) Then
                                baliseSpan.Attributes.Remove("style")
                            Else
                                baliseSpan.SetAttributeValue("style", style)
                            End If

                            'Suppression des balises <span> inutiles
                            If baliseSpan.Attributes.Count = 0 Then
                                ' An element with no attributes left is renamed to an empty name
                                ' rather than removed, and the regular expression after
                                ' serialization strips its tags. This also applies to an "a"
                                ' without attributes.
                                baliseSpan.Name = ""
                            ElseIf String.IsNullOrEmpty(baliseSpan.InnerHtml.Trim) Then
                                ' Reached only when attributes remain but the content is blank or
                                ' whitespace. RemoveChild with True keeps any children in place,
                                ' so only the tag goes.
                                baliseSpan.ParentNode.RemoveChild(baliseSpan, True)
                            End If

                        End If

                        'Supprimer les balises <b><b> vides
                        If baliseSpan.Name.Equals("b") Then
                            If String.IsNullOrEmpty(baliseSpan.InnerHtml.Trim) Then
                                baliseSpan.ParentNode.RemoveChild(baliseSpan, True)
                            End If
                        End If

                    Next
                End If

                'Retourne la sortie nettoyée
                Dim htmlString As String = doc.DocumentNode.OuterHtml

                '<> et </> => espace
                Dim regExpr As New System.Text.RegularExpressions.Regex("<\s*>|<\s*/\s*>", System.Text.RegularExpressions.RegexOptions.Multiline)
                ' Nodes renamed to an empty name above are written out as "<>" and "</>".
                ' Replacing those with a space drops the tag and keeps its content.
                Dim nettoyage As String = regExpr.Replace(htmlString, " ")

                '1 ou plusieurs espaces par un seul
                Dim regExpr2 As New System.Text.RegularExpressions.Regex("\s+", System.Text.RegularExpressions.RegexOptions.Multiline)
                ' This collapses every whitespace run in the whole output, text included, so line
                ' breaks and repeated spaces inside content become one space.
                nettoyage = regExpr2.Replace(nettoyage, " ")

                Return nettoyage

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                ' On any failure the input is returned exactly as given, with none of the cleaning
                ' applied.
                Return value
            End Try

        End Function

        ''' <summary>
        ''' Retourne un pointeur vers un lien à partir d'un lien Html
        ''' </summary>
        ''' <param name="url"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function ConvertHtmlLinkToLink(ByVal page As Page, ByVal url As String) As LinksManager.Link

            'Séparation du lien source
            Dim params As String() = url.Split("|") '0 => Numéro du lien, 1 => ID de l'élement, 2 => Nom de la propriété

            'Contrôle si la page est connectée est si le lien est de la bonne longueur
            If Not BaseForm.CurrentFrmPageEdit Is Nothing AndAlso params.Length = 3 Then

                'Récupère l'élément cible
                Dim element As Elements.ElementBase = page.FindElementByID(params(1))
                ' Expects the edit-mode form "oelink:linkID|elementID|propertyName" built by
                ' HtmlExportEdit. For example, "oelink:a1|e5|Text" looks up link a1 in property
                ' Text of element e5. Any other shape, or no page edit form open, returns Nothing.
                If Not element Is Nothing Then

                    'Récupère la propriété cible
                    Dim property_ As DataType.LocalizableHtml = element(params(2))
                    ' The link is looked up in the Links of the target property, not in those of
                    ' this instance.
                    If Not property_ Is Nothing Then

                        'Récupère le lien cible
                        Dim link As LinksManager.Link = LocalizableHtml.ConvertHtmlLinkToLink(url, property_.Links)
                        If Not link Is Nothing Then Return link

                    End If
                End If
            End If

            Return Nothing

        End Function


        ''' <summary>
        ''' Retourne un pointeur vers un lien à partir d'un lien Html
        ''' </summary>
        ''' <param name="url"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function ConvertHtmlLinkToLink(ByVal url As String, ByVal links As Dictionary(Of String, LinksManager.Link)) As LinksManager.Link

            Dim link As LinksManager.Link = Nothing

            'Analyse le lien "oelink:xxx-xxx-xxx"
            Dim splitedUrl() As String = url.Split(":")
            If splitedUrl(0).Equals("oelink") And splitedUrl.Length = 2 Then
                Call links.TryGetValue(splitedUrl(1).Split("|")(0), link)
                Return link
            End If

            Return link

        End Function

        ''' <summary>
        ''' This is the stored form of a link reference in the text. ClearOldLink and UpdateLinkId
        ''' search for exactly this string.
        ''' </summary>
        Public Shared Function CreateOelink(ByVal linkID As String) As String
            Return "oelink:" & linkID
        End Function

        ''' <summary>
        ''' This is the edit-mode form, parsed back by ConvertHtmlLinkToLink(page, url) into link
        ''' ID, element ID and property name.
        ''' </summary>
        Public Shared Function CreateOelink(ByVal linkID As String, ByVal elementID As String, ByVal propertyName As String) As String
            Return "oelink:" & linkID & "|" & elementID & "|" & propertyName
        End Function

        ''' <summary>
        ''' Converti les références aux liens (oeLink:) par leurs URL relatives
        ''' </summary>
        ''' <param name="element"></param>
        ''' <param name="localizableHtml"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function HtmlExport(ByVal element As Elements.ElementBase, ByVal localizableHtml As LocalizableHtml) As String

            'Récupération de la version de la culture en cours
            Dim html As String = localizableHtml.GetValue(element.Page.Culture)
            If String.IsNullOrEmpty(html) Then Return html

            'Effectue le traitement
            Try

                Dim doc As New HtmlAgilityPack.HtmlDocument

                Call doc.LoadHtml(html)

                doc.OptionFixNestedTags = True
                doc.OptionWriteEmptyNodes = True

                'Recherche de toutes les instructions
                Dim nodes As HtmlAgilityPack.HtmlNodeCollection = doc.DocumentNode.SelectNodes("//img | //a")
                If Not nodes Is Nothing Then
                    For Each tag As HtmlAgilityPack.HtmlNode In nodes

                        'Détermination de la propriété
                        Dim property_ As String = String.Empty
                        ' Only img and a are selected, so property_ is always set. An img src can
                        ' hold a link reference too.
                        Select Case tag.Name.ToLower
                            Case "img" : property_ = "src"
                            Case "a" : property_ = "href"
                        End Select

                        'ATTENTION : SUPPORTE UNIQUEMENT LES NOUVEAUX LIENS EN FORMAT "oelink:zzzz-zzzz-zzzz"
                        Dim link As LinksManager.Link = LocalizableHtml.ConvertHtmlLinkToLink(tag.GetAttributeValue(property_, String.Empty), localizableHtml.Links)
                        ' Only "oelink:" references with an entry in Links are replaced. Other
                        ' URLs, and references to a missing link, are left as they are.
                        If Not link Is Nothing Then

                            'Remplace le lien avec son lien final
                            Dim finaLink As String = link.GetRelativeLink(element.Page, element.Page.Culture, False)
                            tag.SetAttributeValue(property_, finaLink)

                            'Ajouter la gestion target/onclick
                            If Not link.Target Is Nothing Then
                                ' Each handler ends with "return false" to cancel the normal
                                ' navigation. Any other target adds no handler.
                                Select Case link.Target.Target
                                    Case "_popup"
                                        tag.Attributes.Add("onclick", link.Target.GetJsTarget(String.Empty, "") & ";return false")
                                    Case "_blank"
                                        tag.Attributes.Add("onclick", "window.open(this.href);return false")
                                End Select
                            End If

                        End If

                    Next
                End If

                'Retourne la sortie nettoyée
                Return doc.DocumentNode.OuterHtml

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return html
            End Try

        End Function

        ''' <summary>
        ''' Converti les références aux liens (oeLink:) pour fonctionner en mode édition
        ''' </summary>
        ''' <param name="element"></param>
        ''' <param name="localizableHtml"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function HtmlExportEdit(ByVal element As Elements.ElementBase, ByVal localizableHtml As LocalizableHtml, ByVal propertyName As String) As String

            'Récupération de la version de la culture en cours
            Dim html As String = localizableHtml.GetValue(element.Page.Culture)
            If String.IsNullOrEmpty(html) Then Return html

            'Effectue le traitement
            Try

                Dim doc As New HtmlAgilityPack.HtmlDocument

                Call doc.LoadHtml(html)

                doc.OptionFixNestedTags = True
                doc.OptionWriteEmptyNodes = True

                'Recherche de toutes les instructions
                Dim nodes As HtmlAgilityPack.HtmlNodeCollection = doc.DocumentNode.SelectNodes("//img | //a")
                If Not nodes Is Nothing Then
                    For Each tag As HtmlAgilityPack.HtmlNode In nodes

                        'Détermination de la propriété
                        Dim property_ As String = String.Empty
                        Select Case tag.Name.ToLower
                            Case "img" : property_ = "src"
                            Case "a" : property_ = "href"
                        End Select

                        'ATTENTION : SUPPORTE UNIQUEMENT LES NOUVEAUX LIENS EN FORMAT "oelink:zzzz-zzzz-zzzz"

                        Dim originalLink As String = tag.GetAttributeValue(property_, String.Empty)
                        Dim splitedUrl() As String = originalLink.Split(":")

                        ' The reference keeps its link ID and gets this element's ID and property
                        ' name, e.g. "oelink:a1" in element e5, property Text, becomes
                        ' "oelink:a1|e5|Text". Any earlier element and property part is replaced.
                        If splitedUrl(0).Equals("oelink") And splitedUrl.Length = 2 Then

                            'Remplace le lien en spécifiant l'ID de l'élément (pour l'édition) et le nom de la propriété
                            tag.SetAttributeValue(property_, splitedUrl(0) & ":" & splitedUrl(1).Split("|")(0) & "|" & element.ID & "|" & propertyName)

                        End If
                    Next
                End If

                'Retourne la sortie nettoyée
                Return doc.DocumentNode.OuterHtml

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return html
            End Try
        End Function

        ''' <summary>
        ''' Supprime toutes les balises d'une valeur
        ''' </summary>
        ''' <param name="html"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Friend Shared Function RemoveFormat(ByVal html As String) As String

            If String.IsNullOrEmpty(html) Then Return html

            Try
                Dim doc As New HtmlAgilityPack.HtmlDocument

                Call doc.LoadHtml(html)

                doc.OptionFixNestedTags = True
                doc.OptionWriteEmptyNodes = True

                'Recherche de toutes les instructions
                Dim nodes As HtmlAgilityPack.HtmlNodeCollection = doc.DocumentNode.SelectNodes("//*")
                If Not nodes Is Nothing Then
                    For Each baliseSpan As HtmlAgilityPack.HtmlNode In nodes

                        ' Every element except br is removed with its children kept, and nested
                        ' elements are removed in turn, so only text and line breaks remain.
                        If Not baliseSpan.Name.Equals("br") Then
                            baliseSpan.ParentNode.RemoveChild(baliseSpan, True)
                        End If

                    Next
                End If

                'Retourne la sortie nettoyée
                Return doc.DocumentNode.OuterHtml

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return html
            End Try

        End Function

        ''' <summary>
        ''' Supprime les attributs sizcache générés par une version bogguée de JQUERY
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Update001(ByVal value As String) As String
            If String.IsNullOrEmpty(value) Then Return value

            Try

                'Supprime tous les attributs sizcache
                Dim doc As New HtmlAgilityPack.HtmlDocument
                Call doc.LoadHtml(value)
                Dim nodes As HtmlAgilityPack.HtmlNodeCollection = doc.DocumentNode.SelectNodes("//*")
                If Not nodes Is Nothing Then
                    For Each tag As HtmlAgilityPack.HtmlNode In nodes

                        'Supprime les attributs sizcache
                        Dim toDelete As New List(Of String)
                        ' Names are collected first so the attribute collection is not changed
                        ' while it is enumerated. Any attribute whose name starts with "sizcache"
                        ' goes, whatever follows.
                        For Each attribute As HtmlAgilityPack.HtmlAttribute In tag.Attributes
                            If attribute.Name.StartsWith("sizcache") Then toDelete.Add(attribute.Name)
                        Next
                        For Each attribute As String In toDelete
                            tag.Attributes.Remove(attribute)
                        Next


                    Next
                End If

                Return doc.DocumentNode.OuterHtml

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return value
            End Try

        End Function

        ''' <summary>
        ''' Remplace les anciens pointeurs "file:///" par "oelink:"
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Update002(ByVal value As String) As String
            If String.IsNullOrEmpty(value) Then Return value
            Return value.Replace("file:///", "oelink:")
        End Function

        ''' <summary>
        ''' Converti les class FtX en information de mise en forme
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Update003(ByVal value As String) As String
            If String.IsNullOrEmpty(value) Then Return value
            Try
                Dim doc As New HtmlAgilityPack.HtmlDocument
                Call doc.LoadHtml(value)

                doc.OptionFixNestedTags = True
                doc.OptionWriteEmptyNodes = True

                'Recherche de toutes les instructions
                Dim nodes As HtmlAgilityPack.HtmlNodeCollection = doc.DocumentNode.SelectNodes("//*")
                If Not nodes Is Nothing Then
                    For Each baliseSpan As HtmlAgilityPack.HtmlNode In nodes

                        'Récupération de la class
                        Dim classList As String = baliseSpan.GetAttributeValue("class", String.Empty)
                        If Not String.IsNullOrEmpty(classList) Then

                            'Regarde si on doit convertir une class de titre
                            Dim fSize As String = String.Empty
                            ' Only a class attribute equal to exactly one of these names is
                            ' converted, so "Fs3 big" is left as is. Any element qualifies, not
                            ' only span. For example, class="Fs3" style="color:red" becomes
                            ' style="color:red;font-size:16px;" with no class.
                            Select Case classList
                                Case "Fs1" : fSize = "10px"
                                Case "Fs2" : fSize = "13px"
                                Case "Fs3" : fSize = "16px"
                                Case "Fs4" : fSize = "18px"
                                Case "Fs5" : fSize = "24px"
                                Case "Fs6" : fSize = "32px"
                            End Select

                            'Une modification est applicable
                            If Not String.IsNullOrEmpty(fSize) Then

                                'On récupère le style existant, et on lui ajoute la nouvelle font-size
                                Dim css As New CssParser(baliseSpan.GetAttributeValue("style", String.Empty))
                                Call css.InsertOrUpdateBlock("font-size", fSize)

                                Dim style As String = css.ToString
                                If String.IsNullOrEmpty(style) Then
                                    baliseSpan.Attributes.Remove("style")
                                Else
                                    baliseSpan.SetAttributeValue("style", style)
                                End If

                                'Suppression de la class
                                baliseSpan.Attributes.Remove("class")

                            End If

                        End If

                    Next
                End If

                Return doc.DocumentNode.OuterHtml

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return value
            End Try

        End Function

        ''' <summary>
        ''' Convertie un texte CHROME en texte propre à l'éditeur IE9
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertToChrome(ByVal value As String) As String
            If String.IsNullOrEmpty(value) Then Return value
            Try
                'Nettoyage préalable pour le mode IE
                value = LocalizableHtml.IECleanLocalizableHtmlEditor(value)

                Dim doc As New HtmlAgilityPack.HtmlDocument
                Call doc.LoadHtml(value)
                doc.OptionFixNestedTags = True
                doc.OptionWriteEmptyNodes = True

                'Recherche de toutes les balises FONT
                Dim nodes As HtmlAgilityPack.HtmlNodeCollection = doc.DocumentNode.SelectNodes("//font")
                If Not nodes Is Nothing Then
                    For Each fontchrome As HtmlAgilityPack.HtmlNode In nodes

                        'Prépare le style de la prochaine balise SPAN
                        Dim styleChrome As String = String.Empty

                        'Récupération des attributes
                        Dim color As String = fontchrome.GetAttributeValue("color", String.Empty)
                        Dim size As String = fontchrome.GetAttributeValue("size", String.Empty)
                        Dim face As String = fontchrome.GetAttributeValue("face", String.Empty)
                        Dim classList As String = fontchrome.GetAttributeValue("class", String.Empty)

                        If Not String.IsNullOrEmpty(color) Then
                            styleChrome &= "color:" & color & ";"
                            fontchrome.Attributes.Remove("color")
                        End If

                        ' A size becomes a class only when the font has no class yet. The size
                        ' attribute is removed in every case.
                        If Not String.IsNullOrEmpty(size) And String.IsNullOrEmpty(classList) Then

                            'Regarde si on doit convertir une class de titre
                            Select Case size.Trim
                                Case "1" : classList = "Fs1"
                                Case "2" : classList = "Fs2"
                                Case "3" : classList = "Fs3"
                                Case "4" : classList = "Fs4"
                                Case "5" : classList = "Fs5"
                                Case "6" : classList = "Fs6"
                                Case Else : styleChrome &= "font-size:" & size & ";"
                            End Select

                            'Ajout de la class si applicable
                            If Not String.IsNullOrEmpty(classList) Then
                                fontchrome.Attributes.Add("class", classList)
                            End If

                        End If
                        fontchrome.Attributes.Remove("size")

                        If Not String.IsNullOrEmpty(face) Then
                            ' Each name is trimmed, and names containing a space are quoted. For
                            ' example, face="Arial, Times New Roman" gives
                            ' font-family:Arial,'Times New Roman';.
                            Dim listFonts() As String = Split(face.Trim, ",")
                            Dim eFaces As String = String.Empty
                            For Each lFont As String In listFonts
                                lFont = lFont.Trim
                                If lFont.Contains(" ") Then
                                    eFaces &= "'" & lFont & "',"
                                Else
                                    eFaces &= lFont & ","
                                End If
                            Next
                            If eFaces.EndsWith(",") Then eFaces = eFaces.Substring(0, eFaces.Length - 1)
                            styleChrome &= "font-family:" & eFaces & ";"
                            fontchrome.Attributes.Remove("face")
                        End If

                        fontchrome.Attributes.Remove("unselectable")
                        ' Only the tag name changes. Children and remaining attributes, such as
                        ' class, stay.
                        fontchrome.Name = "span"

                        If Not String.IsNullOrEmpty(styleChrome) Then
                            ' SetAttributeValue replaces any style the font already had with the
                            ' converted one.
                            fontchrome.SetAttributeValue("style", styleChrome)
                        End If

                    Next
                End If

                Return doc.DocumentNode.OuterHtml

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return value
            End Try
        End Function

        ''' <summary>
        ''' Nettoye le contenu d'un textBox pour le mode édition IE udniquement
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IECleanLocalizableHtmlEditor(ByVal value As String) As String

            If String.IsNullOrEmpty(value) Then Return value

            Try
                Dim doc As New HtmlAgilityPack.HtmlDocument

                Call doc.LoadHtml(value)

                doc.OptionFixNestedTags = True
                doc.OptionWriteEmptyNodes = True

                'Recherche de toutes les instructions
                Dim nodes As HtmlAgilityPack.HtmlNodeCollection = doc.DocumentNode.SelectNodes("//*")
                If Not nodes Is Nothing Then
                    For Each balise As HtmlAgilityPack.HtmlNode In nodes

                        If balise.Name.Equals("font") Then

                            'Convertion des size en class F1...
                            Dim size As String = balise.GetAttributeValue("size", String.Empty)
                            ' Sizes 1 to 6 set class Fs1 to Fs6, replacing any class, and keep the
                            ' size attribute. Any other size is removed.
                            Select Case size
                                Case "1" : balise.SetAttributeValue("class", "Fs1")
                                Case "2" : balise.SetAttributeValue("class", "Fs2")
                                Case "3" : balise.SetAttributeValue("class", "Fs3")
                                Case "4" : balise.SetAttributeValue("class", "Fs4")
                                Case "5" : balise.SetAttributeValue("class", "Fs5")
                                Case "6" : balise.SetAttributeValue("class", "Fs6")
                                Case Else : balise.Attributes.Remove("size")
                            End Select

                        End If

                        'Suppression des attributes de l'éditeur HTML WindowINTERNET
                        balise.Attributes.Remove("sizcache")
                        balise.Attributes.Remove("sizset")

                        'Suppression des balises FONT inutiles
                        If balise.Attributes.Count = 0 And balise.Name.Equals("font") Then
                            ' Only a font left with no attributes is unwrapped, and its children
                            ' stay in place.
                            balise.ParentNode.RemoveChild(balise, True)
                        End If

                    Next
                End If

                Dim fixHtml As String = doc.DocumentNode.OuterHtml

                'Suppression des <p></p> nettoyage des espaces inutiles et des doublons de <br />
                fixHtml = Replace(fixHtml, "<p>", "")
                ' Only the bare "<p>" is matched, case-sensitively, and each "</p>" becomes a line
                ' break.
                fixHtml = Replace(fixHtml, "</p>", "<br />")


                'Nettoyage des doublons d'espaces
                Dim regExpr2 As New System.Text.RegularExpressions.Regex("\s+", System.Text.RegularExpressions.RegexOptions.Multiline)
                fixHtml = regExpr2.Replace(fixHtml, " ")

                'Suppression des &nbsp; consécutifs placés en fin de ligne
                Dim lignes() As String = Split(fixHtml, "<br />")
                Dim listeLignes As New List(Of String)
                Dim index As Integer = 0
                For Each ligne In lignes

                    If String.IsNullOrEmpty(ligne.Replace("&nbsp;", "").Trim) Then
                        ligne = "&nbsp;"
                    Else
                        ligne = ligne.Trim
                        Do While ligne.EndsWith("&nbsp;")
                            ' 6 is the length of "&nbsp;".
                            ligne = ligne.Substring(0, ligne.Length - 6)
                            ligne = ligne.Trim
                        Loop
                    End If

                    'Gestion des simples paragraphes
                    If ligne.Equals("¶") Then
                        listeLignes.Add("¶&nbsp;") 'On insère en double dans une ligne afin que le IsNullOrEmpty de la ligne suivante le récupère
                    Else
                        listeLignes.Add(ligne)
                    End If

                Next

                'Crée la nouvelle sortie nettoyée
                index = 0
                ' The lines are joined again with "<br />", with no break after the last one.
                For Each ligne As String In listeLignes
                    If index = 0 Then
                        fixHtml = ligne
                    Else
                        fixHtml &= "<br />" & ligne
                    End If
                    index += 1
                Next

                Return fixHtml

            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
                Return value
            End Try

        End Function

        ''' <summary>
        ''' Nettoye le retour de l'éditeur en mode=EML
        ''' </summary>
        ''' <param name="element"></param>
        ''' <param name="value"></param>
        ''' <param name="links"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IECleanLocalizableHtmlExport(ByVal element As Elements.ElementBase, ByVal value As String, ByVal links As Dictionary(Of String, LinksManager.Link)) As String

            If String.IsNullOrEmpty(value) Then Return value

            Try
                'Nettoyage des doublons d'espaces
                Dim regExpr2 As New System.Text.RegularExpressions.Regex("\s+", System.Text.RegularExpressions.RegexOptions.Multiline)
                ' Whitespace is collapsed before parsing, so the output has no line breaks or
                ' repeated spaces.
                value = regExpr2.Replace(value, " ")

                Dim doc As New HtmlAgilityPack.HtmlDocument

                Call doc.LoadHtml(value)

                doc.OptionFixNestedTags = True
                doc.OptionWriteEmptyNodes = True

                'Recherche de toutes les instructions
                Dim anchors As HtmlAgilityPack.HtmlNodeCollection = doc.DocumentNode.SelectNodes("//a")
                If Not anchors Is Nothing Then
                    For Each balise As HtmlAgilityPack.HtmlNode In anchors

                        Dim href As String = balise.GetAttributeValue("href", String.Empty)

                        'Convertir tous links  en liens test
                        'Navigation des links pour trouver la bonne origine
                        For Each link In links
                            If href.Equals("file:///" & link.Key) Then
                                Dim finaLink As String = link.Value.GetRelativeLink(element.Page, element.Page.Culture, False)
                                balise.SetAttributeValue("href", finaLink)

                                'Ajouter la gestion target/onclick
                                If Not link.Value.Target Is Nothing Then
                                    Select Case link.Value.Target.Target
                                        Case "_popup"
                                            balise.Attributes.Add("onclick", link.Value.Target.GetJsTarget(String.Empty, "") & ";return false")
                                        Case "_blank"
                                            balise.Attributes.Add("onclick", "window.open(this.href);return false")
                                    End Select
                                End If

                                Exit For
                            End If
                        Next
                        ' Removed from every anchor, whether or not its link was matched.
                        balise.Attributes.Remove("unselectable")
                    Next
                End If


                Dim toConvert As HtmlAgilityPack.HtmlNodeCollection = doc.DocumentNode.SelectNodes("//font")
                If Not toConvert Is Nothing Then

                    For Each fontchrome As HtmlAgilityPack.HtmlNode In toConvert

                        'Prépare le style de la prochaine balise SPAN
                        Dim styleChrome As String = String.Empty

                        'Récupération des attributes
                        Dim color As String = fontchrome.GetAttributeValue("color", String.Empty)
                        Dim size As String = fontchrome.GetAttributeValue("size", String.Empty)
                        Dim face As String = fontchrome.GetAttributeValue("face", String.Empty)
                        Dim classList As String = fontchrome.GetAttributeValue("class", String.Empty)

                        If Not String.IsNullOrEmpty(color) Then
                            styleChrome &= "color:" & color & ";"
                            fontchrome.Attributes.Remove("color")
                        End If

                        ' No earlier pass sets classes here. Sizes 1 to 6 become classes Fs1 to
                        ' Fs6 when the font has no class, and any other size becomes an inline
                        ' font-size.
                        If Not String.IsNullOrEmpty(size) And String.IsNullOrEmpty(classList) Then

                            'Regarde si on doit convertir une class de titre
                            Select Case size.Trim
                                Case "1" : classList = "Fs1"
                                Case "2" : classList = "Fs2"
                                Case "3" : classList = "Fs3"
                                Case "4" : classList = "Fs4"
                                Case "5" : classList = "Fs5"
                                Case "6" : classList = "Fs6"
                                Case Else : styleChrome &= "font-size:" & size & ";"
                            End Select

                            'Ajout de la class si applicable
                            If Not String.IsNullOrEmpty(classList) Then
                                fontchrome.Attributes.Add("class", classList)
                            End If

                        End If
                        fontchrome.Attributes.Remove("size")

                        If Not String.IsNullOrEmpty(face) Then
                            Dim listFonts() As String = Split(face.Trim, ",")
                            Dim eFaces As String = String.Empty
                            For Each lFont As String In listFonts
                                lFont = lFont.Trim
                                If lFont.Contains(" ") Then
                                    eFaces &= "'" & lFont & "',"
                                Else
                                    eFaces &= lFont & ","
                                End If
                            Next
                            If eFaces.EndsWith(",") Then eFaces = eFaces.Substring(0, eFaces.Length - 1)
                            styleChrome &= "font-family:" & eFaces & ";"
                            fontchrome.Attributes.Remove("face")
                        End If

                        fontchrome.Name = "span"

                        If Not String.IsNullOrEmpty(styleChrome) Then
                            fontchrome.SetAttributeValue("style", styleChrome)
                        End If

                    Next

                End If

                Return doc.DocumentNode.OuterHtml

            Catch ex As Exception

                OEBug.Capture(ex, True, True, "")
                Return value
            End Try

        End Function


        ''' <summary>
        ''' Minimal parser for a style attribute, kept as an ordered list of name and value blocks.
        ''' </summary>
        Public Class CssParser

            Public Sub New(ByVal css As String)
                _CssList = ParseCssStyles(css)
            End Sub

            Public ReadOnly Property CssList As List(Of CssBlock)
                Get
                    If _CssList Is Nothing Then _CssList = New List(Of CssBlock)
                    Return _CssList
                End Get
            End Property
            Private _CssList As List(Of CssBlock)

            ''' <summary>
            ''' Retourne la chaine css
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Overrides Function ToString() As String
                Return ToCss()
            End Function

            ''' <summary>
            ''' Retourne la chaine css
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Function ToCss() As String
                ' Excluded blocks are skipped, and every kept block ends with ";". The result is
                ' empty when no block is kept, which callers use to remove the style attribute.
                Dim css As String = String.Empty
                For Each style In Me.CssList
                    If Not style.Exclude Then css &= style.Name & ":" & style.Value & ";"
                Next
                Return css
            End Function

            ''' <summary>
            ''' Force l'insertion ou la mise à jour d'un block de style
            ''' </summary>
            ''' <param name="name"></param>
            ''' <param name="value"></param>
            ''' <remarks></remarks>
            Public Sub InsertOrUpdateBlock(ByVal name As String, ByVal value As String)
                ' Name matching is case-sensitive. Only the first block with that name is updated,
                ' and its Exclude flag is left as it was.
                For Each block In Me.CssList
                    If block.Name.Equals(name) Then
                        block.Value = value
                        Exit Sub
                    End If
                Next
                Me.CssList.Add(New CssBlock(name, value))
            End Sub

            ''' <summary>
            ''' Converti la chaine de style en liste de block
            ''' </summary>
            ''' <param name="css"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Private Function ParseCssStyles(ByVal css As String) As List(Of CssBlock)
                Dim ListStyles As New List(Of CssBlock)
                ' An empty style yields the lazily created list, the same one CssList returns.
                If String.IsNullOrEmpty(css) Then Return Me.CssList
                ' Declarations are split on ";" and then on ":". One with no colon or with more
                ' than one, such as a url containing "http:", is dropped. Names and values are
                ' trimmed, so "color: red; font-size:small" gives color=red and font-size=small.
                Dim cssBlocks As String() = css.Split(";")
                For Each lBlock As String In cssBlocks
                    'Récupère le bloc
                    Dim cssInfos = lBlock.Split(":")
                    If cssInfos.Length = 2 Then
                        ListStyles.Add(New CssBlock(cssInfos(0).Trim, cssInfos(1).Trim))
                    End If
                Next
                Return ListStyles
            End Function

            Public Class CssBlock

                Public Sub New(ByVal name As String, ByVal value As String)
                    _Name = name
                    _Value = value
                End Sub


                Public Property Name As String
                    Get
                        Return _Name
                    End Get
                    Set(value As String)
                        _Name = value
                    End Set
                End Property
                Private _Name As String

                Public Property Value As String
                    Get
                        Return _Value
                    End Get
                    Set(value As String)
                        _Value = value
                    End Set
                End Property
                Private _Value As String

                ''' <summary>
                ''' When set, the block is left out of ToCss but stays in the list.
                ''' </summary>
                Public Property Exclude As Boolean
                    Get
                        Return _Exclude
                    End Get
                    Set(value As Boolean)
                        _Exclude = value
                    End Set
                End Property
                Private _Exclude As Boolean

            End Class


        End Class

    End Class
End Namespace
