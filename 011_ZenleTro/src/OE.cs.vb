' Loads web-element and skin plug-ins from DLLs and skin files into process-wide registries, then
' reopens and resaves the pages that use updated elements. A reload runs in order:
' UpdateElementsGeneric, then LoadElementGeneric, then LoadElement, which fills MemoryElements.
' After that the toolbox is refreshed and _updateGEOnAllPages rewrites the affected pages in
' batches. Tools.Asm.AppCurrentShortAssemblies is the shared assembly registry, keyed by short
' name, that both the global and the per-site loaders write to. The modules below supply the
' dialog helpers, delegate shapes and result enums these loaders use.
Imports System.Reflection
Imports zenleTro.Forms
Imports zenleTro.Modules
Imports zenleTro.Tools.Common
Imports zenleTro.WebElement
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebSite
Imports zenleTro.WebSite.Users

''' <summary>
''' Static loader that keeps the element registry, the assembly registry and the open page editors
''' in step when element DLLs are loaded, replaced or removed.
''' </summary>
Friend NotInheritable Class LoaderElementsLibrary
    ''' <summary>
    ''' Charge tous les éléments génériques
    ''' </summary>
    ''' <param name="localRootPath">Chemin de la racine locale du site</param>
    ''' <returns>Int, Nb d'éléments chargés</returns>
    Friend Shared Function LoadElementsGeneric(localRootPath As String)
        ' Site elements live under <localRootPath>\Common\Elements; the folder is created when
        ' missing so a new site starts with an empty library.
        Dim PathElements As New OEIO.DirectoryInfo(OEIO.Path.Combine(localRootPath, "Common\Elements", True, True), True, True)
        If Not PathElements.Exists(True, True) Then Call PathElements.Create(True, True)
        Dim nBrChargement As Integer = 0
        ' The scan includes subfolders, and only files whose names start with WE are taken.
        For Each PathFichier In PathElements.GetFiles("WE*.dll", System.IO.SearchOption.AllDirectories, True, True)
            LoaderElementsLibrary.LoadElementGeneric(PathFichier.FullName(True, True))
            ' The count goes up once per DLL file processed, whatever number of element types that
            ' file held or whether it loaded.
            nBrChargement = nBrChargement + 1
        Next
        Return nBrChargement
    End Function

    ''' <summary>
    ''' Supprime tous les éléments génériques
    ''' </summary>
    Friend Shared Sub UnloadElementsGeneric()
        ' Décharge les éléments du site
        MemoryElements.RemoveAllGeneric()
    End Sub

    ''' <summary>
    ''' Mise a jour des éléments génériques
    ''' </summary>
    ''' <param name="dllPath">Chemin de l'assembly a mettre à jour</param>
    ''' <param name="silent">Si silent a TRUE alors la fonction sera executer sans message à l'utilisateur</param>
    Friend Shared Sub UpdateElementsGeneric(dllPath As String, Optional silent As Boolean = False)

        ' Without a loaded site configuration there is no root path to check against, so nothing
        ' is updated.
        If GlobalConfiguration Is Nothing Then Exit Sub


        Dim dll As New OEIO.FileInfo(dllPath, True, True)
        If dll.Exists(True, True) <> OESuccess.Yes Then Exit Sub
        ' Only a DLL sitting directly in <root>\Common\Elements is accepted, compared
        ' case-insensitively; a DLL in a subfolder is skipped here even though LoadElementsGeneric
        ' loads those at startup.
        If Not OEIO.Path.Combine(New OEIO.DirectoryInfo(GlobalConfiguration.LocalRootPath, True, True).FullName(True, True), "Common\Elements", True, True).Equals(dll.Directory(True, True).FullName(True, True), StringComparison.InvariantCultureIgnoreCase) Then Exit Sub

        If Not silent Then
            ' Unless silent, the user must answer Yes; any other answer cancels before anything is
            ' loaded.
            If OEMsgBox(String.Format(My.Resources.Text.MsgBox._0310, vbCrLf), ModMsgBox.MsgBoxType.Question_YesNo) <> ModMsgBox.MsgBoxReturn.Yes Then Exit Sub
        End If

        ' Nothing comes back when the DLL has no product name, and an empty list comes back when
        ' loading threw, so both guards are needed before pages are touched.
        Dim listUniqueName As List(Of String) = LoadElementGeneric(dllPath)
        If listUniqueName IsNot Nothing AndAlso listUniqueName.Count > 0 Then
            ' The toolbox is refreshed before the pages so it lists the newly registered element
            ' types.
            BaseForm.CurrentFrmMain.CtlToolsBox.LoadElements()
            updateGEAndTempLinksOnAllPages(listUniqueName)
        End If

    End Sub

    ''' <summary>
    ''' Returns True as soon as any element on the page, including template elements when
    ''' withTemplate is set, has one of the given unique names; an empty name list gives False.
    ''' </summary>
    Private Shared Function PageUniqueNameExist(page As WebElement.Page, uniqueNameList As List(Of String), Optional withTemplate As Boolean = False) As Boolean
        For Each uniqueName In uniqueNameList
            For Each element In page.GetElementsCache(withTemplate)
                ' Plain Equals, so the match is ordinal and case-sensitive.
                If element.UniqueName.Equals(uniqueName) Then Return True
            Next
        Next
        Return False
    End Function

    Friend Shared Function updateGEAndTempLinksOnAllPages(Optional uniqueNames As List(Of String) = Nothing)
        ' Runs the page update under the wait dialog, wrapping the name list in an ActionArg;
        ' passing Nothing updates every page holding any generic element.
        Return Tools.Frm.Wait.RunFunction(Of Boolean)(
            AddressOf _updateGEOnAllPages,
            New Wait.ActionArg(Of List(Of String))(uniqueNames),
            My.Resources.Text.Wait._0044,
            "",
            Wait.WaitIconType.Loading)
    End Function

    Private Shared Function _updateGEOnAllPages(actionArg As Wait.ActionArg(Of List(Of String))) As Object
        Try
            ' Nothing here means "all generic elements" and also skips the step of saving open
            ' editors.
            Dim uniqueNames As List(Of String) = actionArg.Argument1
            '    - Construction du mapping
            Dim linksMapConnection As LinksManager.LinksMapConnection = New LinksManager.LinksMapConnection(False)
            If linksMapConnection Is Nothing Then Return False
            Dim linksMap As LinksManager.LinksMap = linksMapConnection.LinksMap
            If linksMap Is Nothing Then Return False

            If GlobalConfiguration Is Nothing OrElse String.IsNullOrEmpty(GlobalConfiguration.LocalRootPath) Then Return False
            Dim localRootPath As String = GlobalConfiguration.LocalRootPath

            ' ferme tous les formulaires éditeur ouverts qui contiennent ce GE et on conserve uniquement ceux non saisie
            Dim listFrmPageOpenAgain As New List(Of FrmPageEdit)

            If uniqueNames IsNot Nothing Then

                'Recherche des frmparent chargé qui contiennent au moins une des pages parent des pages qui contiennent des GE
                For Each frmEdit In Tools.Frm.GetAllOpenPageEdit()
                    ' Only editors whose page, templates included, holds one of the updated
                    ' elements are affected.
                    If PageUniqueNameExist(frmEdit.PageConnection.Page, uniqueNames, True) Then
                        ' An editor goes on the reload list only when its save succeeds, so an
                        ' editor whose save fails is left open with its own content and is not
                        ' reloaded.
                        If UIAction.PageEdit.Save(frmEdit) Then listFrmPageOpenAgain.Add(frmEdit)
                    End If
                Next

            End If

            '    - On récupère toutes les pages qui contiennent les GE

            Dim linksPages As New Dictionary(Of String, LinksManager.LinksPage)

            ' First pass: collect every page needing a rewrite, keyed by page path.
            For Each kv In linksMap.LinksPages

                Dim linksPage As LinksManager.LinksPage = kv.Value
                Dim pagePath As String = kv.Key

                ' A page may already be present because an earlier template pulled it in as a
                ' descendant, and Dictionary.Add would throw on the duplicate key.
                If Not linksPages.ContainsKey(pagePath) Then
                    Dim isNeed As Boolean = False

                    ' Pages flagged by testTempLinks are always included, whatever element names
                    ' were given.
                    If linksPage.testTempLinks Then
                        isNeed = True
                    Else
                        ' With no names, IsGEPresent(Nothing, True) selects any page that holds a
                        ' generic element.
                        If uniqueNames Is Nothing Then
                            '   - S'il n'y a aucun element unique name alors on double tous les Elements
                            isNeed = linksPage.IsGEPresent(Nothing, True)
                        Else
                            '   - S'il y a un ou plusieur element unique name alors on detecte les pages non mis à jour
                            For Each uniqueName In uniqueNames
                                ' Stops at the first name found, so one match is enough to include
                                ' the page.
                                isNeed = linksPage.IsGEPresent(uniqueName, False)
                                If isNeed Then Exit For
                            Next
                        End If
                    End If

                    If isNeed Then
                        linksPages.Add(pagePath, linksPage)
                        If linksPage.IsTemplatePage Then
                            ' A template's descendant pages inherit its elements, so they are
                            ' added to the same set.
                            linksMap.AddDescendantsRecursive(pagePath, linksPages)
                        End If
                    End If
                End If
            Next

            Dim pagesByHierarchyLevel As Dictionary(Of Integer, List(Of String)) = LinksManager.LinksMap.GroupPagesByHierarchyLevel(linksPages)
            ' An empty set is a success with nothing to do.
            If pagesByHierarchyLevel Is Nothing OrElse pagesByHierarchyLevel.Count < 1 Then Return True

            ' Baseline taken once after a forced collection; every later memory check measures
            ' growth against this value.
            Dim memoryTotal As Long = GC.GetTotalMemory(True)

            '   -Mise a jour des pages par batchs
            Dim MaxMemoryForBatch As Integer = (1024 * 1024 * 200)
            ' Batches are flushed at 8 pages or once memory has grown past 200 MiB (209,715,200
            ' bytes) since the baseline.
            Dim BachSize As Integer = 8
            Dim appliedList As New List(Of String)
            Dim pagesConnBatch As New List(Of WebElement.PageConn)
            Dim appliedHomeTempList As New List(Of String)

            For Each kv In pagesByHierarchyLevel
                Dim pageCount As Integer = kv.Value.Count

                For Each pagePath In kv.Value

                    ' Counts down the pages left in this level, so the last page of a level forces
                    ' a flush and a batch never spans two levels. Example: 10 pages flush after
                    ' the 8th, then after the 10th with a batch of 2.
                    pageCount = pageCount - 1

                    Dim linkPage As LinksManager.LinksPage = linksPages(pagePath)
                    appliedList.Add(pagePath)

                    ' Template pages have their cached serialized copy dropped before they are
                    ' reopened.
                    If linkPage.IsTemplatePage Then Tools.SerializationCache.Remove(Tools.Path.CombinePath(localRootPath, linkPage.DataPagePath, "/"c))

                    'mise à jour de la page
                    Dim pageConn As WebElement.PageConn = GlobalConfiguration.WorkingSystem.PageOpen(linkPage.DataPagePath, New Rights(Tools.Path.CombinePath(localRootPath, linkPage.DataPagePath, "/"c), True, True, True, True, True))
                    pagesConnBatch.Add(pageConn)

                    ' Because the baseline is fixed, memory that stays above it after collection
                    ' makes every later page flush on its own.
                    Dim additionalB As Boolean = GC.GetTotalMemory(False) - memoryTotal > MaxMemoryForBatch
                    If pageCount <= 0 OrElse pagesConnBatch.Count >= BachSize OrElse additionalB Then
                        ' appliedHomeTempList is the same list object across every batch, so each
                        ' save call receives the list as filled by earlier calls.
                        Call GlobalConfiguration.WorkingSystem.PageSave(pagesConnBatch, True, True, True, appliedHomeTempList)
                        For Each pageConn In pagesConnBatch
                            Call pageConn.Dispose()
                        Next
                        pagesConnBatch = New List(Of WebElement.PageConn)
                        ' Pages are disposed before the forced collection so their memory can be
                        ' reclaimed between batches.
                        Call GC.Collect()
                    End If
                Next
            Next

            ' Reouverture des fenetres toujours en mode non saisi!
            For Each frmEdit In listFrmPageOpenAgain
                ' ReLoad returns Nothing when the page no longer exists, and the editor is then
                ' closed instead.
                Dim newPage As WebElement.Page = frmEdit.PageConnection.ReLoad
                If newPage IsNot Nothing Then
                    ' l'editeur est reouvert sur la page sauvegardée
                    frmEdit.Selected.Elements.Clear()
                    ' The reloaded page object is only a probe and is disposed; the selection is
                    ' cleared first because its entries belong to the page being replaced, then
                    ' the editor reloads itself.
                    newPage.Dispose()
                    frmEdit.ReloadCurrentEditor()
                Else
                    ' page a été supprimé
                    UIAction.PageEdit.Close(frmEdit)
                End If
            Next

            Return True
        Catch ex As Exception
            ' Any failure is logged and reported as False; editors saved above are then not
            ' reopened.
            OEBug.Capture(ex, True, True, "")
            Return False
        End Try

    End Function

    Private Shared Function LoadElementGenericAssembly(dllPath As String) As Assembly
        ' Loading from a byte array leaves the file on disk free to be replaced or deleted later.
        Dim loadedAsm = System.Reflection.Assembly.Load(System.IO.File.ReadAllBytes(dllPath))
        ' The text before the first comma of FullName is the assembly's simple name.
        Dim shortName As String = loadedAsm.FullName.Split(","c)(0)
        ' Remove then Add replaces any earlier assembly of the same short name instead of throwing
        ' on the duplicate key.
        Tools.Asm.AppCurrentShortAssemblies.Remove(shortName)
        Tools.Asm.AppCurrentShortAssemblies.Add(shortName, loadedAsm)
        Return loadedAsm
    End Function

    ''' <summary>
    ''' Chargement d'un element générique
    ''' </summary>
    ''' <param name="dllPath">Chemin de la DLL a charger</param>
    ''' <returns>Liste des element chargés</returns>
    Private Shared Function LoadElementGeneric(dllPath As String) As List(Of String)
        Dim ListCharge As New List(Of String)
        Try
            Dim LaDLL As Assembly
            Dim n As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(dllPath)
            ' A DLL without a product name cannot be matched against the registry; the user may
            ' delete it, and Nothing is returned.
            If n.ProductName Is Nothing Then
                If OEMsgBox(String.Format(My.Resources.Text.MsgBox._0321, OEIO.Path.GetFileNameWithoutExtension(dllPath, True, True)), ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.Yes Then OEIO.File.Delete(dllPath, True, True)
                Return Nothing
            End If
            Dim version As String
            ' The registry is looked up by product name, while LoadElementGenericAssembly stores
            ' entries under the assembly's short name, so reuse happens only when both names
            ' agree.
            If Tools.Asm.AppCurrentShortAssemblies.ContainsKey(n.ProductName) Then
                LaDLL = Tools.Asm.AppCurrentShortAssemblies(n.ProductName)
                version = LaDLL.GetName().Version.ToString
                If Not n.FileVersion.Equals(version) Then _
                    LaDLL = LoadElementGenericAssembly(dllPath)
            Else
                LaDLL = LoadElementGenericAssembly(dllPath)
            End If
            ' Each exported type is tried; Invalide results are skipped silently, and only Valide
            ' results add their unique name to the returned list.
            For Each t In LaDLL.GetExportedTypes
                Dim objRes As LoadElementResult = LoadElement(t, dllPath)
                ' Each failing type shows its own error, so one DLL can raise several messages.
                If objRes.Result = LoadElementResult.EnuResult.Err Then
                    OError.ShowUserError("01 2 2 05", "", "", "")
                ElseIf objRes.Result = LoadElementResult.EnuResult.Valide Then
                    ListCharge.Add(objRes.UniqueName)
                End If
            Next
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            OEBug.ShowLast("n/c")
        End Try
        Return ListCharge
    End Function

    ''' <summary>
    ''' Chargement des elements globaux
    ''' </summary>
    Friend Shared Sub LoadElementsGlobal()
        Dim intErr As Boolean
        Try
            ' Application-wide elements come from the ElementsLibrary structure folder, which is
            ' not created when absent.
            Dim DirElementsGlobaux As New OEIO.DirectoryInfo(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "ElementsLibrary"), True, True)
            If Not DirElementsGlobaux.Exists(True, True) Then Exit Sub
            For Each PathFichier In DirElementsGlobaux.GetFiles("WE*.dll", System.IO.SearchOption.AllDirectories, True, True)
                ' LoadFrom is used here rather than the byte-array load used for site elements.
                Dim LaDLL As Assembly = System.Reflection.Assembly.LoadFrom(PathFichier.FullName(True, True))
                Dim shortName As String = LaDLL.FullName.Split(CType(",", Char()))(0)
                ' Add throws when the short name is already registered; the Catch then flags an
                ' error and stops the scan of the remaining files.
                Tools.Asm.AppCurrentShortAssemblies.Add(shortName, LaDLL)
                For Each t In LaDLL.GetExportedTypes
                    Dim objRes As LoadElementResult = LoadElement(t, PathFichier.FullName(True, True))
                    If objRes.Result = LoadElementResult.EnuResult.Err Then intErr = True
                Next
            Next
        Catch ex As Exception
            OEBug.Capture(ex, True, True, "")
            intErr = True
        Finally
            ' All failures are gathered into a single user error shown once at the end, and
            ' ShowLast always runs.
            If intErr Then
                OError.ShowUserError("01 2 2 05", "", "", "")
            End If
            OEBug.ShowLast("n/c")
        End Try
    End Sub

    Private Shared Function LoadElement(weType As Type, fullName As String) As LoadElementResult

        ' Only concrete ElementBase subclasses count; names ending in Base are treated as abstract
        ' helpers and rejected.
        If weType.IsSubclassOf(GetType(WebElement.Elements.ElementBase)) = False OrElse weType.Name.EndsWith("Base") Then Return New LoadElementResult(LoadElementResult.EnuResult.Invalide)
        ' Types whose names end in DBG, and WERss, are rejected when ModeProd is False.
        If (weType.Name.EndsWith("DBG") Or weType.Name.Equals("WERss")) AndAlso Not Tools.Common.ModeProd Then Return New LoadElementResult(LoadElementResult.EnuResult.Invalide)

        Tools.Frm.SplashSetText(My.Resources.Text.Other._0001 & " " & weType.Name)

        ' création de l'objet générique
        Dim obj As WebElement.Common.ElementItem = Tools.Common.MemoryElements.AddControl(fullName, weType)
        ' A Nothing from AddControl means the element could not be registered, which callers
        ' report as an error.
        If obj Is Nothing Then Return New LoadElementResult(LoadElementResult.EnuResult.Err)

        Return New LoadElementResult(LoadElementResult.EnuResult.Valide, obj.UniqueName)

    End Function

    ''' <summary>
    ''' Immutable outcome of LoadElement; UniqueName is set only on Valide results.
    ''' </summary>
    Private Class LoadElementResult
        Public Enum EnuResult
            Valide
            Invalide
            Err
        End Enum

        Private _Result As EnuResult
        Public ReadOnly Property Result As EnuResult
            Get
                Return _Result
            End Get
        End Property

        Private _UniqueName As String
        Public ReadOnly Property UniqueName As String
            Get
                Return _UniqueName
            End Get
        End Property

        Public Sub New(result As EnuResult)

            _Result = result

        End Sub

        Public Sub New(result As EnuResult, uniqueName As String)

            _Result = result

            _UniqueName = uniqueName

        End Sub

    End Class

    ''' <summary>
    ''' Reads every .OESkin file of the chosen scope into models tagged with that scope and their
    ''' file path; an unknown scope or an invalid folder gives an empty list.
    ''' </summary>
    Friend Shared Function LoadSkin(modelType As StylesSkinModel.MType) As List(Of StylesSkinModel)

        Dim numStylesSkin As Integer = 1
        Dim res As New List(Of StylesSkinModel)

        Dim directory As OEIO.DirectoryInfo
        Select Case modelType
            Case StylesSkinModel.MType.Application
                ' Recupere les styles skins propres à cette application
                directory = New OEIO.DirectoryInfo(Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "ElementsLibrary\Skins"), True, True)
            Case StylesSkinModel.MType.Site
                ' Recupere les styles skins propres à ce site
                directory = New OEIO.DirectoryInfo(Tools.Path.CombinePath(GlobalConfiguration.LocalRootPath, "Templates\Controls", "/"c), True, True)
            Case Else
                Return res
        End Select

        ' The folder is checked for validity before it may be created, so a bad path returns an
        ' empty list instead of creating anything.
        If directory.IsValide() <> OESuccess.Yes Then Return res

        If Not directory.Exists(True, True) Then directory.Create(True, True)

        ' Subfolders are scanned too, and a file that fails to parse shows an error and is skipped
        ' while the rest still load.
        For Each f In directory.GetFiles("*.OESkin", System.IO.SearchOption.AllDirectories, True, True)
            Dim styleSkinModel As StylesSkinModel = StylesUtils.OpenModelFromFile(f.FullName(True, True))
            If styleSkinModel Is Nothing Then
                OError.ShowUserError("01 2 2 06", "", "", "")
            Else
                styleSkinModel.ModelType = modelType
                styleSkinModel.FilePath = f.FullName(True, True)
                res.Add(styleSkinModel)
                ' Progress text is shown only for application skins; the counter starts at 1 and
                ' counts only skins that loaded, so the first loaded skin is reported as 1.
                If modelType = StylesSkinModel.MType.Application Then
                    Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0144, numStylesSkin, styleSkinModel.UniqueName), True)
                End If
                numStylesSkin = numStylesSkin + 1
            End If
        Next

        Return res

    End Function

    Friend Shared Sub LoadWebSkinCache()
        ' All three caches are reset first, so only the data-skins cache can come back filled from
        ' disk; the refs and tags caches always start empty.
        Tools.Common.WebDataSkinsCache = New Dictionary(Of Integer, WebServiceSkins.DataSkin)
        Tools.Common.WebSkinsRefsCache = New Dictionary(Of String, List(Of WebServiceSkins.SkinRef))
        Tools.Common.WebSkinsTagsCache = New Dictionary(Of Integer, WebServiceSkins.DataTag)

        Dim DataSkinsCacheFilePath As String = Tools.Path.GetUserAppDataDirectory("SkinsCache2", True) & "\DataSkinsCacheV2.dat"
        ' Si c'est le 1er chargement il n'y a pas de fichier alors on n'effectue aucun traitement à cette étape

        If OEIO.File.Exists(DataSkinsCacheFilePath, True, True) = OESuccess.Yes Then
            ' On charge le fichier de cache ... donc instantanée(deja en cache)
            Tools.Common.WebDataSkinsCache = Serialization.DeserializeFile(DataSkinsCacheFilePath, Serialization.EnuFileType.AppDataSkinsCache, Nothing)
            ' A failed deserialization leaves WebDataSkinsCache as Nothing and deletes the file so
            ' the next start does not retry it.
            If Tools.Common.WebDataSkinsCache Is Nothing Then
                OEIO.File.Delete(DataSkinsCacheFilePath, False, True)
            End If
        End If
    End Sub

    Friend Shared Sub SaveWebSkinCache()
        ' Writes only the data-skins cache, to the same file LoadWebSkinCache reads.
        Dim DataSkinsCacheFilePath As String = Tools.Path.GetUserAppDataDirectory("SkinsCache2", False) & "\DataSkinsCacheV2.dat"
        Serialization.SerializeFile(Tools.Common.WebDataSkinsCache, DataSkinsCacheFilePath)
    End Sub

End Class

Namespace Modules
''' <summary>
''' Wraps the rich dialog form into a simple typed message box that can be called from any thread.
''' </summary>
Public Module ModMsgBox

    ''' <summary>
    ''' Affiche une MsgBox
    ''' </summary>
    ''' <param name="message">Message de la MsgBox</param>
    ''' <param name="type">Type de la msgbox</param>
    ''' <param name="titre">Titre de la MsgBox</param>
    ''' <remarks></remarks>
    Public Function OEMsgBox(message As String, type As MsgBoxType, Optional titre As String = "") As MsgBoxReturn
        ' Calls from a worker thread are marshalled onto the main form's UI thread; with no main
        ' form the dialog is built on the calling thread.
        If BaseForm.CurrentFrmMain IsNot Nothing AndAlso BaseForm.CurrentFrmMain.InvokeRequired Then
            Return CType(BaseForm.CurrentFrmMain.Invoke(New Func(Of String, MsgBoxType, String, MsgBoxResult)(AddressOf _OEMsgBox), message, type, titre), MsgBoxReturn)
        Else
            Return _OEMsgBox(message, type, titre)
        End If
    End Function

    ''' <summary>
    ''' Maps each message type to a rich dialog style, a default title and an icon, then converts
    ''' the rich answer to MsgBoxReturn.
    ''' </summary>
    Private Function _OEMsgBox(message As String, type As MsgBoxType, Optional titre As String = "") As MsgBoxReturn
        Dim FrmMsgBoxRich As FrmRichMsgBox
        Dim reponse As ModMsgBoxRich.MsgBoxRichReturn
        Select Case type
            Case MsgBoxType.Question_YesNo
                If String.IsNullOrEmpty(titre) Then titre = My.Resources.Text.MsgBox._0159
                ' The form's answer is read and then the form is disposed, so each call builds and
                ' frees its own dialog.
                FrmMsgBoxRich = New FrmRichMsgBox(ModMsgBoxRich.MsgBoxRichType.ConfirmYesNo, titre, message, "", FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "")
                reponse = FrmMsgBoxRich.ReponseReturn
                FrmMsgBoxRich.Dispose()
                Select Case reponse
                    Case ModMsgBoxRich.MsgBoxRichReturn.Yes
                        Return MsgBoxReturn.Yes
                    Case ModMsgBoxRich.MsgBoxRichReturn.No
                        Return MsgBoxReturn.No
                End Select
            Case MsgBoxType.Question_YesNoCancel
                If String.IsNullOrEmpty(titre) Then titre = My.Resources.Text.MsgBox._0159
                FrmMsgBoxRich = New FrmRichMsgBox(ModMsgBoxRich.MsgBoxRichType.ConfirmYesNoCancel, titre, message, "", FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "")
                reponse = FrmMsgBoxRich.ReponseReturn
                FrmMsgBoxRich.Dispose()
                Select Case reponse
                    ' Ok is treated as Yes for this dialog style.
                    Case ModMsgBoxRich.MsgBoxRichReturn.Ok, ModMsgBoxRich.MsgBoxRichReturn.Yes
                        Return MsgBoxReturn.Yes
                    Case ModMsgBoxRich.MsgBoxRichReturn.No
                        Return MsgBoxReturn.No
                    Case ModMsgBoxRich.MsgBoxRichReturn.Cancel
                        Return MsgBoxReturn.Cancel
                End Select
            Case MsgBoxType.Critique
                If String.IsNullOrEmpty(titre) Then titre = My.Resources.Text.MsgBox._0160
                FrmMsgBoxRich = New FrmRichMsgBox(ModMsgBoxRich.MsgBoxRichType.ModalOk, titre, message, "", FrmRichMsgBox.EnuRichMsgBoxImageType.Warning, "", "", "")
                If FrmMsgBoxRich.ReponseReturn = ModMsgBoxRich.MsgBoxRichReturn.Ok Then
                End If
                FrmMsgBoxRich.Dispose()
                Return MsgBoxReturn.Ok
            Case MsgBoxType.Err
                If String.IsNullOrEmpty(titre) Then titre = My.Resources.Text.MsgBox._0161
                FrmMsgBoxRich = New FrmRichMsgBox(ModMsgBoxRich.MsgBoxRichType.ModalOk, titre, message, "", FrmRichMsgBox.EnuRichMsgBoxImageType.Erreur, "", "", "")
                If FrmMsgBoxRich.ReponseReturn = ModMsgBoxRich.MsgBoxRichReturn.Ok Then
                End If
                FrmMsgBoxRich.Dispose()
                Return MsgBoxReturn.Ok
            Case MsgBoxType.Info
                If String.IsNullOrEmpty(titre) Then titre = My.Resources.Text.MsgBox._0162
                FrmMsgBoxRich = New FrmRichMsgBox(ModMsgBoxRich.MsgBoxRichType.ModalOk, titre, message, "", FrmRichMsgBox.EnuRichMsgBoxImageType.About, "", "", "")
                If FrmMsgBoxRich.ReponseReturn = ModMsgBoxRich.MsgBoxRichReturn.Ok Then
                End If
                FrmMsgBoxRich.Dispose()
                Return MsgBoxReturn.Ok
            ' Tip shows nothing and reaches the end of the function, returning the default value
            ' 0, which matches no MsgBoxReturn member.
            Case MsgBoxType.Tip

            ' Any other type is shown as Info; that inner result is discarded and the default
            ' value 0 is returned.
            Case Else
                OEMsgBox(message, MsgBoxType.Info)
        End Select
    End Function

    ''' <summary>
    ''' Values equal those of the matching VB MsgBoxResult members (Ok 1, Cancel 2, Yes 6, No 7), so
    ''' the CType of the marshalled result keeps its meaning.
    ''' </summary>
    Public Enum MsgBoxReturn
        No = 7
        Yes = 6
        Cancel = 2
        Ok = 1
    End Enum

    Public Enum MsgBoxType
        Err
        Info
        Tip
        Question_YesNo
        Question_YesNoCancel
        Critique
    End Enum

End Module
End Namespace

Namespace Modules
Friend Module ModMsgBoxRich

    Public Enum EnuAutoMsgBoxYesNo As Short
        Manual = 0
        YesAll = 2
        NoAll = 3
    End Enum

    ''' <summary>
    ''' These numbers (Ok 0, Cancel 1, Yes 2, No 3, then 4 and 5) differ from MsgBoxReturn, which is
    ''' why _OEMsgBox maps each answer explicitly.
    ''' </summary>
    Public Enum MsgBoxRichReturn As Short
        Ok = 0
        Cancel
        Yes
        No
        YesForAll
        NoForAll
    End Enum

    Public Enum MsgBoxRichCheckResult As Short
        None
        Yes
        No
    End Enum

    ''' <summary>
    ''' Numbering restarts after ModalOk: ConfirmYesNo through ConfirmOkCancel are 0 to 2, ModalOk
    ''' is 21, and ConfirmPlusYesNo is reset to 3, so the members after it run from 4 up to
    ''' CheckYesNo at 9.
    ''' </summary>
    Public Enum MsgBoxRichType As Short
        ConfirmYesNo
        ConfirmYesNoCancel
        ConfirmOkCancel
        ''' <summary>
        ''' Set apart from the others so it does not take the value 3, which ConfirmPlusYesNo uses.
        ''' </summary>
        ModalOk = 21
        ConfirmPlusYesNo = 3
        ConfirmPlusYesNoCancel
        ConfirmPlusOkCancel
        AllConfirmYesNo
        AllConfirmYesNoCancel
        AllConfirmOkCancel
        CheckYesNo
    End Enum

    ''' <summary>
    ''' Shows the rich dialog with the given style, texts and icon, returns its raw answer without
    ''' mapping, and disposes the form.
    ''' </summary>
    Friend Function OEMsgBoxRich(type As MsgBoxRichType, title As String, message As String, checkMessage As String, Optional typeImage As FrmRichMsgBox.EnuRichMsgBoxImageType = FrmRichMsgBox.EnuRichMsgBoxImageType.Question, Optional cancelBtnText As String = "", Optional okBtnText As String = "", Optional noBtnText As String = "") As MsgBoxRichReturn
        Dim FrmMsgBoxRich As New FrmRichMsgBox(type, title, message, checkMessage, typeImage, cancelBtnText, okBtnText, noBtnText)
        Dim ReponseReturn As MsgBoxRichReturn = FrmMsgBoxRich.ReponseReturn
        FrmMsgBoxRich.Dispose()
        Return ReponseReturn
    End Function

End Module
End Namespace

''' <summary>
''' Delegate shapes with zero to four arguments; the three-argument form is the one built in
''' OEMsgBox for cross-thread calls.
''' </summary>
Public Delegate Function FuncWait(Of TResult)(arg As Wait.ActionArg) As TResult
Public Delegate Function Func(Of TResult)() As TResult
Public Delegate Function Func(Of T, TResult)(arg As T) As TResult
Public Delegate Function Func(Of T1, T2, TResult)(arg1 As T1, arg2 As T2) As TResult
Public Delegate Function Func(Of T1, T2, T3, TResult)(arg1 As T1, arg2 As T2, arg3 As T3) As TResult
Public Delegate Function Func(Of T1, T2, T3, T4, TResult)(arg1 As T1, arg2 As T2, arg3 As T3, arg4 As T4) As TResult

''' <summary>
''' Yes is -1, the integer value of True, so Not applied to Yes gives 0 while Not applied to No, Err
''' or NoProcess gives a nonzero value.
''' </summary>
Friend Enum OESuccess As Short
    No = 0
    Yes = -1
    Err = 1
    ''' <summary>
    ''' Nothing was done because nothing had to be (e.g. the file is already in place).
    ''' </summary>
    NoProcess = 2
End Enum

''' <summary>
''' Values 0 to 5 are general severities; 16 to 20 are transfer outcomes, kept in a separate range.
''' </summary>
Friend Enum OETypeError
    None = 0
    Fatal = 1
    Failed = 2
    Warning = 3
    Information = 4
    Log = 5
    FtpSuccess = 16
    FtpRetry = 17
    FtpReconnect = 18
    FTPRetryWithoutResume = 19
    FTPUnIdentified = 20
End Enum
