Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Web
Imports zenleTro.DB
Imports zenleTro.DB.Exchange
Imports zenleTro.Forms
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebSite

Namespace WebElement

    Partial Public NotInheritable Class Page

        Public Enum EnuTypeRenderMode As Short
            Editor
            [Export]
            Source
        End Enum

        Public Enum EnuTypeRenderSubMode As Short
            Local
            Upload
            PreviewExtern
        End Enum

        Public Enum EnuModeUpdateLinksPage As Short
            [Import]
            [Export]
            UpdateID
        End Enum

        ''' <summary>
        ''' Contient la fonction de générantion de la langue par défaut lors du processus d'exportation
        ''' </summary>
        Partial Friend Class UpdateLanguage

#Region "Méthodes de changement de langue par défaut lors du processus d'export"

            ''' <summary>
            ''' Profondeur max lors de la recherche récursive pour la gestion d'un mode 1 langue
            ''' </summary>
            'Const MaxRecursionDepth As Int32 = 120 ' (un site aa 41 niveaux de profondeur max) ' (declared in Page.5.vb; one declaration builds)

            ''' <summary>
            ''' Met à jour la langue par défaut de toutes les pages au travers de liens
            ''' </summary>
            ''' <param name="actionArg">Arguments avec langue Old et langue New</param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Private Shared Function UpdatePagesOnDefaultLangModif(ByVal actionArg As Wait.ActionArg(Of String, String)) As Boolean

                ' Arguments
                Dim oldL = actionArg.Argument1
                Dim newL = actionArg.Argument2

                Dim r = False

                Try

                    ' Without a configuration or a local root there is nothing to scan. The
                    ' function returns False and leaves the pages, the link map and the open
                    ' editors untouched.
                    If Tools.Common.GlobalConfiguration Is Nothing OrElse Tools.Common.GlobalConfiguration.LocalRootPath Is Nothing Then
                        Return r
                    End If

                    ' Liste distincte de tous les fichiers
                    Dim files As New List(Of String)
                    Dim lmc = New LinksMapConnection(False, Tools.Common.GlobalConfiguration.LocalRootPath)
                    If lmc.LinksMap Is Nothing Then
                        Return r
                    End If

                    ' Several link entries can name the same data page, so each path is kept only
                    ' once. Empty paths are dropped.
                    For Each lp In lmc.LinksMap.LinksPagesValues
                        Dim path = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, lp.DataPagePath, "/"c)
                        If Not String.IsNullOrEmpty(path) AndAlso Not files.Contains(path) Then
                            files.Add(path)
                        End If
                    Next

                    ' Aucun fichier
                    If files.Count < 1 Then
                        ' With no page file, the open editors are neither changed nor saved, and
                        ' the result stays False.
                        Return r
                    End If

                    'Init le mode une seule langue
                    _OneLangMode = (Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage().Count = 1)

                    ' Pour chaque fichier
                    Dim cpt = 0
                    ' One-language mode must be set before this loop because LSChangeDefLang reads
                    ' it for every string. r becomes True as soon as one file is reached, whether
                    ' or not it converted, since LsUpdateClosedPage swallows its own errors.
                    For Each file0 In files
                        cpt += 1

                        Tools.Frm.Wait.SetText2("(" & cpt.ToString & "/" & files.Count.ToString & ") " & IO.Path.GetFileName(file0), True)

                        ' Mise à jour de la langue par défaut dans les objets clos de la page
                        LsUpdateClosedPage(file0, oldL, newL, Serialization.EnuFileType.Page)

                        ' Sauvegarde le changement (peut être déjà fait, pas grave)
                        Dim file = Tools.File.UpdateFilePath(file0)
                        Call New WebSite.Connection.LocalConnection(WebSite.Config.ConnectionUsage.Work, Tools.Common.GlobalConfiguration.LocalRootPath).WriteFile(file, DateAndTime.Now.ToShortDateString())

                        r = True
                    Next

                    ' Changement de la langue par défaut des textes des la page par objets liés
                    Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0166, True)
                    ' The lists are cleared for each entry, so an object shared by two entries is
                    ' visited twice. A converted string has DefCulture equal to newL and no newL
                    ' entry, so the repeat visit stops at the first case of LSChangeDefLang.
                    For Each lp In lmc.LinksMap.LinksPagesValues
                        _RecursiveParentList.Clear()
                        _ProcessedList.Clear()
                        RecursiveLangUpdate(lp, oldL, newL, False)
                    Next
                    _RecursiveParentList.Clear()
                    _ProcessedList.Clear()
                    Tools.Frm.Wait.SetText2(My.Resources.Text.Wait._0022, True)

                    'Sauvegarde le map
                    lmc.SaveLinksMap()

                    ' Si page éditée
                    Dim openedPages As New List(Of FrmPageEdit)
                    ' Template pages go to the front so they are handled before ordinary pages.
                    ' Insert(0) reverses the order among the templates themselves.
                    For Each fo In CurrentFrmMain.MdiChildren
                        If fo.GetType Is GetType(FrmPageEdit) Then
                            Dim frm = DirectCast(fo, FrmPageEdit)
                            If frm.PageConnection.Page.IsTemplate Then
                                openedPages.Insert(0, frm)
                            Else
                                openedPages.Add(frm)
                            End If

                        End If
                    Next

                    cpt = 0
                    For Each frmPage In openedPages
                        cpt += 1
                        Tools.Frm.Wait.SetText2("(" & cpt.ToString & "/" & openedPages.Count.ToString & ") " & frmPage.Text, True)

                        ' Update language
                        frmPage.PageConnection.Page.Culture = "DEFAULT"

                        ' Every open page editor is flagged before SaveAll runs, whether or not
                        ' its page was among the converted files.
                        frmPage.PageUpdated = True

                    Next

                    ' Save
                    UIAction.PageEdit.SaveAll()

                Catch ex As Exception
                    ' Any exception ends the whole run. Files already rewritten stay rewritten,
                    ' the link map may be left unsaved, and r only reports whether a file was
                    ' reached.
                    OEBug.Capture(ex, True, True, "")
                End Try

                Return r

            End Function

            ''' <summary>
            ''' Loads one page file, converts its texts from oldL to newL and writes it back to the
            ''' same path. An empty newL or a missing file does nothing. Every error is swallowed,
            ''' so callers cannot tell a failed page from a converted one.
            ''' </summary>
            Friend Shared Sub LsUpdateClosedPage(ByVal path As String, ByVal oldL As String, ByVal newL As String, Optional ByVal typeFile As Serialization.EnuFileType = Serialization.EnuFileType.Page)
                If Not String.IsNullOrEmpty(newL) Then
                    Try
                        If Not OEIO.File.Exists(path, True, True) Then
                            Return
                        End If
                        ' Reset runs before deserializing and again after serializing. The early
                        ' return and the error path skip the second call.
                        DBSerialization.Reset()
                        Dim p = DirectCast(Serialization.DeserializeFile(path, typeFile, Nothing), Page)

                        ' LastDefaultCulture records the language the page was last converted to.
                        ' When it is empty, oldL is taken as the current default. When it already
                        ' equals newL, the file is not rewritten.
                        If String.IsNullOrEmpty(p.LastDefaultCulture) Then
                            p.LastDefaultCulture = oldL
                        Else
                            If p.LastDefaultCulture = newL Then
                                Return
                            End If
                        End If
                        LsUpdatePageBeforeInitialization(p, oldL, newL)
                        Serialization.SerializeFile(p, path)
                        DBSerialization.Reset()
                    Catch
                    End Try
                End If
            End Sub

            ''' <summary>
            ''' Cette mise à jour doit être appelée à chaque sérialisation de page
            ''' </summary>
            ''' <param name="page"></param>
            ''' <param name="oldL"></param>
            ''' <param name="newL"></param>
            ''' <remarks></remarks>
            Friend Shared Sub LsUpdatePageBeforeInitialization(page As Page, oldL As String, newL As String)
                ' Si l'old et le new sont vides alors rien à faire
                If (String.IsNullOrEmpty(oldL) AndAlso String.IsNullOrEmpty(page.LastDefaultCulture)) OrElse String.IsNullOrEmpty(newL) Then
                    ' Returns when no source language is known at all or no target is given. Past
                    ' this test, the override below always leaves oldL non-empty.
                    Return
                End If

                If page Is Nothing OrElse page.XBody Is Nothing Then
                    Return
                End If

                If Not String.IsNullOrEmpty(page.LastDefaultCulture) Then
                    ' The language recorded on the page wins over the caller's oldL, since the
                    ' page texts were last converted to it.
                    oldL = page.LastDefaultCulture
                End If

                ' Templates
                Dim templates = page.Templates
                ' Initialisation liste des objets enfants parents processedlist
                _RecursiveParentList.Clear()
                _ProcessedList.Clear()
                ' Templates and page data are walked as two traversals with fresh lists, so an
                ' object reachable from both is visited twice. The second visit changes nothing
                ' more on a string that is already converted.
                RecursiveLangUpdate(templates, oldL, newL)
                ' Mise à zéro
                _RecursiveParentList.Clear()
                ' After this reset the page itself is marked as processed before page.DB is
                ' walked. A reference from the data back to the page therefore stops there.
                _ProcessedList.Clear()

                ' Page
                _ProcessedList.Add(page)
                ' Initialisation liste des objets enfants parents processedlist
                RecursiveLangUpdate(page.DB, oldL, newL)
                ' Mise à zéro
                _RecursiveParentList.Clear()
                _ProcessedList.Clear()
                ' Stamped last, so LsUpdateClosedPage skips this page when a later run targets the
                ' same language.
                page.LastDefaultCulture = newL
            End Sub

            ''' <summary>
            ''' Met à jour la langue par défaut d'un object 
            ''' </summary>
            ''' <param name="o">Obect dont les LocalizableString seront mis à jour</param>
            ''' <param name="oldL">Langue Old</param>
            ''' <param name="newL">langue New</param>
            ''' <remarks></remarks>
            Friend Shared Sub LsUpdateObjectDefLanguage(ByVal o As Object, ByVal oldL As String, ByVal newL As String)
                ' Unlike the page variant, an empty oldL is not replaced here, and equal languages
                ' do nothing.
                If o Is Nothing OrElse String.IsNullOrEmpty(oldL) OrElse String.IsNullOrEmpty(newL) OrElse oldL = newL Then
                    Return
                End If

                ' The lists and flags are Shared, so only one traversal can run at a time.
                ' Clearing them before and after keeps one traversal from seeing objects marked by
                ' another.
                _RecursiveParentList.Clear()
                _ProcessedList.Clear()
                RecursiveLangUpdate(o, oldL, newL)
                ' Mise à zéro
                _RecursiveParentList.Clear()
                _ProcessedList.Clear()
            End Sub

            ''' <summary>
            ''' Recherche récursive pour la gestion d'un mode 1 langue & passage de la langue originale en langue par défaut
            ''' </summary>
            ''' <param name="startObject"></param>
            ''' <param name="oldL"></param>
            ''' <param name="newL"></param>
            ''' <remarks></remarks>
            Private Shared Sub RecursiveLangUpdate(ByVal startObject As Object, ByVal oldL As String, ByVal newL As String, Optional ByVal parentIsTemplateLine As Boolean = False)

                ' Walks every reference reachable through fields, list items and dictionary
                ' values, and converts each LocalizableString it finds. Nothing and value types
                ' stop here, so strings held inside structures are never reached.
                If startObject Is Nothing OrElse Not IsReference(startObject) Then
                    Return
                End If

                ' Type
                Dim startType = startObject.GetType

                ' expect certains objet
                If Not parentIsTemplateLine OrElse Not startType Is _TypePageXBody Then
                    ' Only the first six entries of _TypeFiltered are checked, so it must hold at
                    ' least six. A page body directly under a TemplateLine is exempt from the
                    ' filter, so template line contents are still converted.
                    For g = 0 To 5
                        If startType Is _TypeFiltered(g) Then
                            Return
                        End If
                    Next
                End If

                ' Object dejà traité
                If _RecursiveParentList.Contains(startObject) OrElse _ProcessedList.Contains(startObject) Then
                    Return
                End If

                ' Attention récursion infinie
                If _RecursiveParentList.Count >= MaxRecursionDepth Then
                    Return
                End If

                ' The flags are saved here and restored in Finally, so siblings visited later see
                ' this level's values and not those of a deeper Link or ScriptBlock.
                Dim _el = _RecursiveInsideLink, _ss = _RecursiveInsideScriptBlock, _fi = _RecursiveInsideFItem

                Try
                    ' Mise à jour du flag si l'objet parent est une templateline
                    Dim ptl As Boolean = parentIsTemplateLine
                    ' ptl keeps the caller's flag for array, list and dictionary items, so
                    ' collections are transparent. Fields of this object get its own flag instead.
                    parentIsTemplateLine = (startType Is _TypeTemplateLine)

                    ' Ajoute à la liste d'enfant
                    _RecursiveParentList.Add(startObject)

                    ' Ajoute à la liste de ceux déjà traités
                    _ProcessedList.Add(startObject)

                    Dim IsLocalizableString As Boolean = TypeOf (startObject) Is WebElement.DataType.LocalizableString
                    Dim IsLSArray As Boolean = TypeOf (startObject) Is WebElement.DataType.LocalizableString()

                    If IsLocalizableString Or IsLSArray Then

                        _LsCounter += 1

                        If IsLocalizableString Then
                            LSChangeDefLang(DirectCast(startObject, WebElement.DataType.LocalizableString), oldL, newL)
                        ElseIf IsLSArray Then
                            For Each ls In DirectCast(startObject, WebElement.DataType.LocalizableString())
                                LSChangeDefLang(ls, oldL, newL)
                            Next
                        End If
                        ' Ne pas faire la suite de toutes manières
                        If startType Is GetType(WebElement.DataType.LocalizableString) Then
                            Return
                        End If

                    End If

                    ' Si c'est un array 
                    If TypeOf startObject Is Object() Then
                        ' Length and indexing are late-bound and need Option Strict Off.
                        For i As Integer = 0 To startObject.Length - 1
                            If startObject(i) IsNot Nothing Then
                                RecursiveLangUpdate(startObject(i), oldL, newL, ptl)
                            End If
                        Next
                        Return
                    End If

                    ' Matching on the type name covers only List(Of T) and Dictionary(Of TKey,
                    ' TValue). Derived classes and other collections fall through to field
                    ' reflection.
                    Dim n = startType.ToString

                    ' Si collection, parcours des items
                    If n.StartsWith("System.Collections.Generic.List") Then
                        For Each item In DirectCast(startObject, IEnumerable)
                            If item IsNot Nothing Then
                                RecursiveLangUpdate(item, oldL, newL, ptl)
                            End If
                        Next
                        Return
                    End If

                    ' Si dico, parcours des values
                    If n.StartsWith("System.Collections.Generic.Dictionary") Then
                        ' Only the values are walked. Keys are never converted.
                        For Each item In DirectCast(startObject.Values, IEnumerable)
                            If item IsNot Nothing Then
                                RecursiveLangUpdate(item, oldL, newL, ptl)
                            End If
                        Next
                        Return
                    End If

                    ' Flags
                    _RecursiveInsideLink = TypeOf startObject Is Link
                    _RecursiveInsideFItem = TypeOf startObject Is DB.DBValues.DBFormattedItem
                    If TypeOf startObject Is ScriptBlock Then
                        _RecursiveInsideScriptBlock = 1
                    Else
                        _RecursiveInsideScriptBlock = 0
                    End If

                    ' Sinon, boucle sur les fields
                    Dim t = startType
                    Do While t IsNot Nothing

                        ' Reflection
                        If Not _ReflectionInfos.ContainsKey(t) Then
                            ' GetFields with DeclaredOnly omits the private fields of base
                            ' classes, so each level of the hierarchy is read and cached
                            ' separately.
                            _ReflectionInfos(t) = t.GetFields(Reflection.BindingFlags.DeclaredOnly Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                        End If

                        Dim fields = _ReflectionInfos(t)

                        ' Type parent
                        t = t.BaseType

                        For Each field As System.Reflection.FieldInfo In fields
                            Dim o = field.GetValue(startObject)
                            If Not IsReference(o) Then
                                Continue For
                            End If
                            RecursiveLangUpdate(o, oldL, newL, parentIsTemplateLine)
                        Next

                    Loop

                Catch ex As Exception

                Finally
                    ' An exception abandons only the remaining fields of this object. Strings
                    ' already converted stay converted, and the caller goes on with its siblings.
                    _RecursiveInsideLink = _el
                    _RecursiveInsideScriptBlock = _ss
                    _RecursiveInsideFItem = _fi
                    ' Drops this object's own entry, since every deeper call has removed its own
                    ' before returning.
                    _RecursiveParentList.RemoveAt(_RecursiveParentList.Count - 1)
                End Try

            End Sub

            ''' <summary>
            ''' Update Language de la chaine de langues en singleton, si une seule langue, alors "DEFAULT"
            ''' </summary>
            ''' <param name="lStr"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Friend Shared Sub LSChangeDefLang(lStr As WebElement.DataType.LocalizableString, ByVal oldL As String, ByVal newL As String)
                ' Converts one string so that DefCulture becomes newL. Example: DefCulture "fr",
                ' items {DEFAULT: "Bonjour", en: "Hello"} and newL "en" give {DEFAULT: "Hello",
                ' fr: "Bonjour"} with DefCulture "en".
                If lStr Is Nothing OrElse String.IsNullOrEmpty(oldL) OrElse String.IsNullOrEmpty(newL) Then
                    Return
                End If

                ' Algo:
                ' Old.LS.defCulture = ""; Old.LS.Remove("DEFAULT");
                ' New.LS.defCulture = newLang; New.LS.Add(newLang, Old.LS["DEFAULT"]);

                ' Aucun traitement si "DEFAULT" 
                Dim defaultCulture = lStr.DefCulture
                Dim hasDEF = lStr.Items.ContainsKey("DEFAULT")
                ' True only when the string holds exactly one item, keyed "DEFAULT".
                Dim singletonContentDefault As Boolean = If(lStr.Items.Count > 1, False, hasDEF)

                ' Mode monolangue && singleton de "DEFAULT"
                If _OneLangMode AndAlso singletonContentDefault Then
                    ' In a one-language site, a lone "DEFAULT" text stays where it is and the
                    ' string gets no DefCulture.
                    lStr.DefCulture = ""
                    Return
                End If

                ' Si aucune langue par défaut mais langues, utilise la Old
                If Not String.IsNullOrEmpty(defaultCulture) Then
                    ' When the string is already on newL, a newL entry beside "DEFAULT" is dropped
                    ' and nothing else moves. A recorded DefCulture other than newL replaces oldL
                    ' for this string.
                    If defaultCulture = newL Then
                        ' CAS 1: DEF = New
                        If lStr.Items.ContainsKey(newL) Then
                            If hasDEF Then
                                lStr.Items.Remove(newL)
                            End If
                        Else
                            Return
                        End If
                        Return ' Rien à faire, DEF = new 

                    Else
                        ' CAS 2: UseOld = DEF
                        oldL = defaultCulture
                    End If
                End If

                Dim items = lStr.Items
                ' With no items there is no text to move, and DefCulture is left unchanged.
                If items Is Nothing OrElse items.Count < 1 Then
                    Return
                End If

                ' Si old présente, suppression et si "DEFAULT" présent, suppression
                If items.ContainsKey(oldL) Then
                    ' Dropped only when "DEFAULT" exists. The oldL key is refilled from "DEFAULT"
                    ' below unless GetValue returns Nothing.
                    If hasDEF Then
                        items.Remove(oldL)
                    End If
                End If
                ' Récupération du contenu de "DEFAULT"
                Dim dValue As String = Nothing
                If hasDEF Then
                    dValue = lStr.GetValue("DEFAULT")
                End If
                If dValue Is Nothing Then
                    Return
                End If
                ' Sauvegarde de la new avant modif si existante
                Dim newValue As String = Nothing
                If Not singletonContentDefault Then
                    If items.ContainsKey(newL) Then
                        newValue = items(newL)
                    End If
                End If
                ' S'il y a un lien à l'intérieur ou un bloque de texte js ou dans un fpropertyItem
                Dim rl = _RecursiveInsideLink
                Dim js = _RecursiveInsideScriptBlock > 0
                Dim pi = _RecursiveInsideFItem
                ' When newL text is present the two swap: the "DEFAULT" text moves under oldL and
                ' the newL text becomes "DEFAULT".
                If newValue IsNot Nothing Then
                    items(oldL) = dValue
                    items("DEFAULT") = newValue
                Else

                    ' Si dans lien ou js ou fis
                    If (rl Or pi Or js) AndAlso singletonContentDefault Then
                        ' Ne rien faire
                    Else
                        ' Without newL text, the "DEFAULT" text is copied under oldL and also
                        ' stays as "DEFAULT". Example: {DEFAULT: "Bonjour"} with oldL "fr" gives
                        ' {DEFAULT: "Bonjour", fr: "Bonjour"}. A lone "DEFAULT" inside a Link,
                        ' ScriptBlock or DBFormattedItem is left as it is, and only DefCulture
                        ' changes.
                        items(oldL) = dValue
                    End If
                End If
                ' The newL text now lives under "DEFAULT", so its own key is removed. A later call
                ' then stops at the first case.
                If items.ContainsKey(newL) Then
                    items.Remove(newL)
                End If
                lStr.DefCulture = newL

            End Sub

#End Region

        End Class

        Public Enum EnuSideName As Short
            Left
            Right
            Top
            Bottom
        End Enum

        ''' <summary>
        ''' Indique comment sont incluses les feuilles de style CSS lors de l'export.
        ''' </summary>
        Public Enum EnuIncludeCssType As Integer
            ExternalFiles
            InternalAll
            InternalElements
            InternalSkins
        End Enum

        ''' <summary>
        ''' Représente les langages de programmation serveur qui peuvent être utilisés dans le site.
        ''' </summary>
        <TypeConverter(GetType(Editors.Converter.TConvServerSiteScripting))>
        Public Enum EnuServerSiteScripting As Short
            None
            Php
            Asp
            Aspx
        End Enum

    End Class

End Namespace
