' Manages the pack library and moves page elements and their dynamic items between pages and pack
' files. DefaultPackFolder prepares the per-user Packs folder once per process, with Installed,
' User and Downloaded subfolders, and recopies the bundled packs when the two version.txt texts
' differ. GetListOfAllPacks scans that folder, and the hierarchy functions turn the result into
' nested dictionaries for the pack tree. Saving runs CreateAndSavePack,
' CheckAddChildAndHiddenElements, CreatePackToSave and FindAllUsedItems, and writes a .pk1 file.
' Unpacking runs UnpackByWE, Unpack and then UnpackOnPage under a wait dialog, with the unpack
' wizard opened before and after it. Each unpack advances page.DB.LastPackPrefix, and the name
' helpers at the end rewrite IDs with that prefix and a "!" separator.
Option Explicit On
Option Infer On

Imports zenleTro.DB.DBElem.WEDynamic
Imports zenleTro.WebElement.Elements.Packs
Imports zenleTro.DB.DBValues
Imports zenleTro.DB.Actions
Imports zenleTro.Forms.RibbonCore
Imports zenleTro.Modules

Namespace DB.Packs
    ''' <summary>
    ''' Every member is Shared, so the fields below hold process-wide state that all callers share.
    ''' </summary>
    Public Class DBPackManager

        ''' <summary>
        ''' FindAllUsedItems starts both selPack and askSelPack as the negation of this flag. When
        ''' it is False, action dependencies are pulled in without a question. When it is True, the
        ''' user is asked at the first action item.
        ''' </summary>
        Friend Shared ModeDetailedChoice As Boolean
        Friend Shared ModeUnpackAutoInstall As Boolean

        'File folders
        Private Shared _PackFolderDoneAfterOEStart As Boolean = False
        ''' <summary>
        ''' Builds the folder of bundled packs next to the executable, with backslashes and a
        ''' trailing separator, e.g. "C:\App" becomes "C:\App\Packs\". InstallPacks copies from
        ''' here, and DefaultPackFolder reads its version.txt.
        ''' </summary>
        Private Shared Function InstallPacksFolder() As String
            Dim instPath$ = My.Application.Info.DirectoryPath
            instPath = instPath.Replace("/", "\")
            If Not instPath.EndsWith("\") Then instPath &= "\"
            instPath &= "Packs\"
            Return instPath
        End Function
        ''' <summary>
        ''' Returns the user pack root with a trailing backslash. The folder preparation runs only
        ''' until _PackFolderDoneAfterOEStart is set, so later calls just rebuild and return the
        ''' path. GetListOfAllPacks and CreateAndSavePack both rely on this call to make sure the
        ''' Installed packs exist before they scan or write.
        ''' </summary>
        Public Shared Function DefaultPackFolder() As String
            Dim strFolder$ = Tools.Path.GetUserAppDataDirectory("Packs")
            If S0(strFolder) Then Return ""
            strFolder = strFolder.Replace("/", "\")
            If Not strFolder.EndsWith("\") Then strFolder &= "\"

            'prepare pack folders
            If Not _PackFolderDoneAfterOEStart Then
                ' All four paths are built from strFolder, which already ends in a backslash, so
                ' the subfolder names can be appended directly.
                Dim strDefaultInstalledPack$ = strFolder & "Installed\"

                ' The misspelled "Intalled" name is intentional: it is the folder the rename step
                ' below looks for.
                Dim strDefaultInstalledPack_Deleted$ = strFolder & "Intalled\"
                Dim strDefaultUserPack$ = strFolder & "User\"
                Dim strDefaultDownloadedPack$ = strFolder & "Downloaded\"


                'if not exist Installed but exists the misspelled "Intalled" folder, rename it to "Installed"
                If OEIO.Directory.Exists(strDefaultInstalledPack_Deleted) = OESuccess.Yes _
                    AndAlso OEIO.Directory.Exists(strDefaultInstalledPack) = OESuccess.No Then

                    ' The move runs only when the misspelled folder exists and "Installed" does
                    ' not, so an existing Installed folder is never overwritten.
                    Dim diDeleted As New OEIO.DirectoryInfo(strDefaultInstalledPack_Deleted)
                    diDeleted.MoveTo(strDefaultInstalledPack)
                End If


                'create folder in App data if it's the first start of the program
                If OEIO.Directory.Exists(strDefaultInstalledPack) <> OESuccess.Yes Then
                    'create folder
                    OEIO.Directory.CreateDirectory(strDefaultInstalledPack)
                    'install default installed packs file
                    InstallPacks(strDefaultInstalledPack)
                End If

                ' User and Downloaded are only created empty. Nothing is copied into them, and the
                ' reinstall below never touches them.
                If OEIO.Directory.Exists(strDefaultUserPack) <> OESuccess.Yes Then
                    OEIO.Directory.CreateDirectory(strDefaultUserPack)
                End If

                If OEIO.Directory.Exists(strDefaultDownloadedPack) <> OESuccess.Yes Then
                    OEIO.Directory.CreateDirectory(strDefaultDownloadedPack)
                End If


                'Update Install dir if needed
                Dim blReinstall = True
                ' Compares the text of version.txt in Installed with the one in the bundled
                ' folder. On a first start the folder was just filled by InstallPacks, so if the
                ' bundle has a version.txt both texts match and no second copy happens.
                Dim fname_vers_installed$ = strDefaultInstalledPack & "version.txt"
                Dim fname_vers_oe$ = InstallPacksFolder() & "version.txt"
                ' Exists is compared with <> No, so any result other than a clear No counts as
                ' present. If either file is reported missing, blReinstall stays True and
                ' Installed is rebuilt.
                If OEIO.File.Exists(fname_vers_installed) <> OESuccess.No _
                        AndAlso OEIO.File.Exists(fname_vers_oe) <> OESuccess.No Then
                    Dim versNew$ = OEIO.File.ReadAllText(fname_vers_oe)
                    Dim versInstalled$ = OEIO.File.ReadAllText(fname_vers_installed)
                    ' When S0m returns True for the pair, the Then branch is empty and blReinstall
                    ' keeps its start value True. Otherwise the folder is rebuilt only when the
                    ' texts differ, e.g. "5" vs "5" keeps it and "5" vs "6" rebuilds it.
                    If S0m(versNew, versInstalled, "1", "1") Then
                    Else
                        blReinstall = (versNew <> versInstalled)
                    End If
                End If
                If blReinstall Then
                    ' A reinstall deletes the whole Installed folder recursively before copying,
                    ' so files a user placed inside Installed are lost. User and Downloaded
                    ' survive.
                    If OEIO.Directory.Exists(strDefaultInstalledPack) = OESuccess.Yes Then
                        'delete all files in "Installed" folder
                        OEIO.Directory.Delete(strDefaultInstalledPack, True)
                    End If
                    InstallPacks(strDefaultInstalledPack)
                End If

                ' The flag is set only after every step has run. If an exception escapes earlier,
                ' the next call repeats the preparation.
                _PackFolderDoneAfterOEStart = True
            End If


            Return strFolder
        End Function

        ''' <summary>
        ''' Loads every file under the pack root, in all subfolders, whose name matches "*.pk*". It
        ''' returns a dictionary keyed by full file path. Nothing is returned instead of an empty
        ''' dictionary when the folder is missing or no file matched, so callers must test for
        ''' Nothing. onlyInfo is passed on to LoadFromFile, and the default True asks for info only.
        ''' </summary>
        Public Shared Function GetListOfAllPacks(Optional findID$ = Nothing, Optional onlyInfo As Boolean = True) As Dictionary(Of String, DBPackStored)
            Dim strFolder$ = DefaultPackFolder()
            Dim di As New OEIO.DirectoryInfo(strFolder)
            If Not di.Exists Then
                Return Nothing
            Else
                Dim d As New Dictionary(Of String, DBPackStored)

                ' The pattern matches any extension that starts with ".pk". It is not limited to
                ' the ".pk1" that CreateAndSavePack writes.
                Dim files As OEIO.FileInfo() = di.GetFiles("*.pk*", IO.SearchOption.AllDirectories)
                For Each fi In files
                    Dim tmp As DBPackStored = Nothing
                    Try
                        'read info from pack file
                        tmp = DBPackStored.LoadFromFile(fi.FullName, onlyInfo)
                    Catch ex As Exception
                        ' A file that fails to load is reported through OEBug.Capture with False
                        ' as its second argument, then skipped. The rest of the scan continues.
                        OEBug.Capture(ex, False)
                    End Try
                    If tmp IsNot Nothing Then
                        ' When S1(findID) is False every loaded pack is kept. Otherwise only packs
                        ' whose Info.UniqueID equals findID are kept.
                        If Not S1(findID) _
                            OrElse tmp.Info.UniqueID = findID _
                        Then
                            'add to return dictionary
                            d(fi.FullName) = tmp
                        End If
                    End If
                Next

                'return dictionary
                If d.Count < 1 Then
                    Return Nothing
                Else
                    Return d
                End If
            End If
        End Function

        ''' <summary>
        ''' Rescans the disk through GetListOfAllPacks on each call and returns the first match the
        ''' dictionary yields. If several files carry the same UniqueID, which one is returned
        ''' depends on the enumeration order of the scan.
        ''' </summary>
        Public Shared Function GetPackStoredById(id$) As DBPackStored
            If S0(id) Then Return Nothing
            Dim ld = GetListOfAllPacks(id)
            If ld IsNot Nothing Then
                If ld.Count > 0 Then
                    ' The loop body returns on its first pass, so at most one entry is read.
                    For Each el In ld
                        Return el.Value
                    Next
                End If
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Rescans the disk through GetPackStoredById and returns only the Info part, or Nothing
        ''' when no file carries the ID.
        ''' </summary>
        Public Shared Function GetPackInfoById(id$) As DBPackInfo
            If S0(id) Then Return Nothing
            Dim pack = GetPackStoredById(id)
            If pack Is Nothing Then Return Nothing
            Return pack.Info
        End Function


        ''' <summary>
        ''' Builds a nested tree: each "/"-separated part of the pack's localized category becomes a
        ''' Dictionary level, and the pack name is the leaf key holding the DBPackStored. For
        ''' example, category "Forms/Contact" and name "Mail" give d("Forms")("Contact")("Mail"). A
        ''' preloaded allPacks avoids a second disk scan. Without one, Nothing is returned when no
        ''' pack exists.
        ''' </summary>
        Public Shared Function GetAllPacksHierarchy(Optional culture$ = Nothing, Optional allPacks As Dictionary(Of String, DBPackStored) = Nothing) As Dictionary(Of String, Object) '<full path, path in Hierarchy, pack>
            If allPacks Is Nothing Then
                allPacks = GetListOfAllPacks(Nothing)
                If allPacks Is Nothing Then Return Nothing
            End If
            If S0(culture) Then culture = AppCulture()

            'add items into hierarchy
            Dim d As New Dictionary(Of String, Object)
            For Each hp In allPacks.Values
                Dim strCat$ = hp.Info.Category.GetValue(culture)
                Dim strPackName$ = hp.Info.Name.GetValue(culture)

                'find path the in hierarchy
                Dim l = ExplodeIntoList(strCat, "/")
                ' A pack without a category gets a path of just its name, so it lands at the top
                ' level.
                If l Is Nothing Then l = New List(Of String)
                l.Add(strPackName)

                'create the path
                Dim actDict = d
                ' lCount counts down as the parts are walked. A value above zero marks a category
                ' level, and zero marks the last part, which is the pack name.
                Dim lCount = l.Count
                For Each strPathPart In l
                    lCount -= 1
                    Dim strPathPartFinal$ = strPathPart
                    ' IncName is applied until the key is free, so strPathPartFinal is always a
                    ' key not yet used at this level. The leaf stores under it, which keeps two
                    ' packs with the same name in one category as separate entries.
                    While actDict.ContainsKey(strPathPartFinal)
                        strPathPartFinal = IncName(strPathPartFinal)
                    End While
                    If lCount > 0 Then
                        ' An existing category key is reused, so packs sharing a category end up
                        ' in the same sub-dictionary. If that key holds a DBPackInfo, the value is
                        ' also copied under the free name first.
                        If actDict.ContainsKey(strPathPart) Then
                            Dim vObj = actDict(strPathPart)
                            If TypeOf vObj Is DBPackInfo Then
                                actDict(strPathPartFinal) = vObj
                            End If
                        Else
                            actDict(strPathPart) = New Dictionary(Of String, Object)
                        End If
                        actDict = DirectCast(actDict(strPathPart), Dictionary(Of String, Object))

                    Else
                        'last item contains pack itself
                        Dim strKey$ = strPathPartFinal

                        'Create _x: Item by id converted in "#_ " format
                        If strKey.Length > 4 AndAlso strKey.Substring(0, 2) >= "00" AndAlso strKey.Substring(0, 2) < "99" Then
                            ' Leaf names that start with a number are rewritten as "#<number>:
                            ' <rest>". "12 - Gallery" has the two-digit prefix "12", and " - "
                            ' sits right after it, so the key becomes "#12: Gallery". "123Slider"
                            ' takes three digits with no separator and becomes "#123: Slider".
                            Dim strPref$ = strKey.Substring(0, 2)
                            If strKey(2) >= "0" AndAlso strKey(2) <= "9" Then
                                strPref &= strKey(2)
                            End If
                            Dim strSep$ = ""
                            ' The separator is dropped only when " - " starts exactly at the end
                            ' of the numeric prefix. Otherwise the text after the prefix is kept
                            ' as it is.
                            If strKey.IndexOf(" - ") = strPref.Length Then strSep = " - "
                            strKey = "#" & strPref & ": " & strKey.Substring(strPref.Length + strSep.Length)
                        End If


                        actDict(strKey) = hp
                    End If
                Next
            Next

            Return d
        End Function

        ''' <summary>
        ''' Returns the hierarchy from GetAllPacksHierarchy with the extra nodes added at each
        ''' level. Nothing or an empty tree is returned unchanged.
        ''' </summary>
        Public Shared Function GetAllPacksHierarchyWithSpecialNodes() As Dictionary(Of String, Object)
            Dim dict = GetAllPacksHierarchy()
            If dict Is Nothing OrElse dict.Count < 1 Then Return dict

            'Add AutoInstall, LastHistory to hierarchy
            AddSpecialNodesRecursive(dict)

            Return dict
        End Function

        ''' <summary>
        ''' Moves the most recently added entry to the front, e.g. keys A, B, C become C, A, B. It
        ''' relies on the dictionary enumerating entries in the order they were added, both to find
        ''' the last key and to rebuild the order.
        ''' </summary>
        Private Shared Sub _MoveLastItemAtFrontInDict(dict As Dictionary(Of String, Object))
            If dict Is Nothing OrElse dict.Count < 1 Then Exit Sub

            Dim dictOld = New Dictionary(Of String, Object)
            Dim strNodeID$ = ""
            ' The whole dictionary is copied first because it is cleared before the entries are
            ' put back.
            For Each el In dict
                dictOld(el.Key) = el.Value
                strNodeID = el.Key
            Next
            If S0(strNodeID) Then Exit Sub

            dict.Clear()
            dict(strNodeID) = dictOld(strNodeID)

            For Each el In dictOld
                ' The moved key is the last entry in dictOld, so reaching it means all other
                ' entries have already been re-added.
                If strNodeID = el.Key Then Exit Sub
                dict(el.Key) = el.Value
            Next
        End Sub

        ''' <summary>
        ''' Recurses into every sub-dictionary first, then looks at the packs stored directly at
        ''' this level. Two special entries are added afterwards, and both keys start with a space.
        ''' Because the text node is moved to the front last, the level ends up ordered as text
        ''' node, auto-install node, then the original entries.
        ''' </summary>
        Private Shared Sub AddSpecialNodesRecursive(dict As Dictionary(Of String, Object))
            If dict Is Nothing OrElse dict.Count < 1 Then Exit Sub

            'Add AutoInstall, LastHistory to hierarchy
            Dim newNodeName$ = ""
            Dim newNodePath$ = ""
            For Each el In dict
                If TypeOf el.Value Is Dictionary(Of String, Object) Then
                    AddSpecialNodesRecursive(DirectCast(el.Value, Dictionary(Of String, Object)))
                ElseIf TypeOf el.Value Is DBPackStored Then
                    Dim hp = DirectCast(el.Value, DBPackStored)

                    'pack info text in the app culture
                    Dim newPref$ = hp.Info(AppCulture(hp.Info.DefaultLangCode))
                    ' newNodeName is overwritten by each pack that yields text, so the last such
                    ' pack in enumeration order decides the text node.
                    If S1(newPref) Then newNodeName = newPref

                    're-add to AutoInstall
                    If hp.Info.IncludeIntoAutoInstall Then
                        ' As with the name, the category of the last pack at this level with
                        ' IncludeIntoAutoInstall becomes the path. GetValue is called with
                        ' Nothing, not with the app culture.
                        newNodePath = hp.Info.Category.GetValue(Nothing)
                    End If
                End If
            Next
            ' The dictionary is changed only after the For Each has finished, so the enumeration
            ' above is not disturbed.
            If S1(newNodePath) Then
                Dim autInst As New DBPackAutoInstaller(newNodePath)
                dict(" " & My.Resources.Text.Other._0257) = autInst
                _MoveLastItemAtFrontInDict(dict)
            End If

            If S1(newNodeName) Then
                dict(" " & My.Resources.Text.Other._0235) = newNodeName
                _MoveLastItemAtFrontInDict(dict)
            End If
        End Sub


        ''' <summary>
        ''' Rebuilds one tree level so that packs with a non-empty SubCategory move into nested
        ''' "[name]" dictionaries. For example, "A\B" becomes "A/B" and the pack goes to
        ''' newPT("[A]")("[B]"). Other packs keep their key, sub-dictionaries are copied and
        ''' processed recursively, and any other value is copied unchanged.
        ''' </summary>
        Public Shared Sub PackTree_ApplySubCategories(ByRef packTree As Dictionary(Of String, Object), Optional culture$ = Nothing)
            If packTree Is Nothing OrElse packTree.Count < 1 Then Exit Sub
            If S0(culture) Then culture = AppCulture()

            'tmp. pack tree for re-creating structure
            Dim newPT As New Dictionary(Of String, Object)
            For Each el In packTree
                If TypeOf el.Value Is DBPackStored Then
                    Dim pack = DirectCast(el.Value, DBPackStored)
                    Dim bl = False

                    ' When the subcategory yields no text or no parts, bl stays False and the pack
                    ' falls back to its original key at this level.
                    If Not pack.Info.SubCategory.IsEmpty Then
                        'insert into sub category
                        Dim strSubcat$ = pack.Info.SubCategory.GetValue(culture)
                        If S1(strSubcat) Then
                            strSubcat = strSubcat.Replace("\", "/")
                            Dim l = ExplodeIntoList(strSubcat, "/")
                            If l IsNot Nothing AndAlso l.Count > 0 Then
                                Dim dNew = newPT
                                For Each strSub In l
                                    Dim newSubDictName$ = "[" & strSub & "]"
                                    If Not dNew.ContainsKey(newSubDictName) Then
                                        dNew(newSubDictName) = New Dictionary(Of String, Object)
                                    End If
                                    dNew = DirectCast(dNew(newSubDictName), Dictionary(Of String, Object))
                                Next
                                dNew(el.Key) = el.Value
                                bl = True
                            End If
                        End If
                    End If

                    If Not bl Then newPT(el.Key) = el.Value

                ElseIf TypeOf el.Value Is Dictionary(Of String, Object) Then
                    'recursion
                    Dim dNew As New Dictionary(Of String, Object)
                    ' elem is typed Object here, so .Key and .Value are resolved late-bound at run
                    ' time. The copy lets the recursive call replace dNew without touching the
                    ' original child dictionary.
                    For Each elem In DirectCast(el.Value, IEnumerable)
                        dNew(elem.Key) = elem.Value
                    Next
                    PackTree_ApplySubCategories(dNew, culture)
                    newPT(el.Key) = dNew

                Else
                    newPT(el.Key) = el.Value
                End If
            Next

            'copy newPT to original one
            packTree.Clear()
            ' packTree is ByRef, so the caller's variable now points to newPT. The old dictionary
            ' was cleared just before, so any other reference to it now sees an empty dictionary.
            packTree = newPT
        End Sub


        ''' <summary>
        ''' Copies the bundled Packs folder into the given folder with CopyDirectory. If the bundled
        ''' folder is missing, nothing is copied and the target stays as it is.
        ''' </summary>
        Friend Shared Sub InstallPacks(folder$)
            Dim strSource$ = InstallPacksFolder()
            If OEIO.Directory.Exists(strSource) = OESuccess.Yes Then
                WebSite.Connection.LocalConnection.CopyDirectory(New OEIO.DirectoryInfo(strSource), New OEIO.DirectoryInfo(folder), False)
            End If
        End Sub


        'Create pack from current WebPage
        Friend Shared Function CreateAndSavePack(page As WebElement.Page, elements As List(Of WebElement.Elements.ElementBase), Optional fileName$ = "", Optional existingPackInfo As DBPackInfo = Nothing) As Boolean
            ' Saves the given elements as a pack: the list is expanded, built into a pack,
            ' described in the create wizard, written as .pk1, shown in the pack tree and recorded
            ' in the page history. The caller's elements list is expanded in place by this call,
            ' so it also contains template descendants and any confirmed hidden elements
            ' afterwards. The method returns False when building fails, the wizard is cancelled or
            ' the file name prompt is cancelled.
            CheckAddChildAndHiddenElements(elements, page)

            'Create Pack Item
            Dim pack = CreatePackToSave(page, elements)
            ' CreatePackToSave already returns Nothing for a missing page, so the page check after
            ' it only guards the PDS access.
            If pack Is Nothing OrElse pack.IsEmpty Then Return False
            If page Is Nothing Then Return False
            Dim PDS = page.DB
            If PDS Is Nothing Then Return False

            'Stored pack item
            Dim ps As New DBPackStored(pack)

            'Show CreateWizard
            If Not ps.ShowDialogCreateWizard(PDS, existingPackInfo) Then Return False
            ' An empty default name becomes "Pack", so the file name built from it below is never
            ' just ".pk1".
            If S0(ps.Info.Name.GetValue("DEFAULT")) Then ps.Info.Name.SetValue("Pack", "DEFAULT")

            'Set NeedsPHP flag if dynamic items are packed, the support on the server side is needed
            If pack.DynItems.Count > 0 Then ps.Info.NeedsPHP = True

            'Answer FileName
            Dim strFolderDef = $""
            ' With an explicit fileName its parent folder is created and the path is used as
            ' given. Otherwise the path becomes <root>User\<category as folders>\<name>.pk1, built
            ' from the DEFAULT-culture category and name through ValidateSafeFileName and
            ' FormatPath.
            If S1(fileName) Then
                'fast save without wizard
                strFolderDef = Tools.Path.GetParentDirectory(fileName)
                If OEIO.Directory.Exists(strFolderDef) <> OESuccess.Yes Then OEIO.Directory.CreateDirectory(strFolderDef)

            Else
                'get filename from category
                strFolderDef = ""
                If S1(ps.Info.Category.GetValue("DEFAULT")) Then
                    strFolderDef = Tools.Path.ValidateSafeFileName(ps.Info.Category.GetValue("DEFAULT"), True)
                    strFolderDef = Tools.Path.FormatPath(strFolderDef).Replace("/", "\") & "\"
                End If
                ' DefaultPackFolder also triggers the first-start folder preparation if it has not
                ' run yet.
                strFolderDef = DefaultPackFolder() & "User\" & strFolderDef
                fileName = strFolderDef & Tools.Path.ValidateSafeFileName(ps.Info.Name.GetValue("DEFAULT"), False) & ".pk1"
            End If

' The label is re-entered after each new name, so the user is asked again until the file does not
' exist, Yes (overwrite) is chosen, or Cancel ends the save.
SelectFileLabel:
            'select filename if the file exists
            If OEIO.File.Exists(fileName) = OESuccess.Yes Then
                Select Case ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0289, ModMsgBox.MsgBoxType.Question_YesNoCancel)
                    Case ModMsgBox.MsgBoxReturn.Cancel
                        Return False
                    Case ModMsgBox.MsgBoxReturn.Yes
                    Case Else
                        ' The name shown in the input box is the path without strFolderDef and
                        ' without ".pk1". The answer is joined back with both before the check
                        ' repeats.
                        fileName = fileName.Substring(strFolderDef.Length).Replace(".pk1", "")
                        fileName = InputBox(My.Resources.Text.Other._0105 & ":", My.Resources.Text.Other._0105, fileName)
                        If S0(fileName) Then Return False
                        fileName = strFolderDef & fileName & ".pk1"
                        GoTo SelectFileLabel
                End Select
            End If

            'Save pack (fileName may not exists)
            Dim bl = ps.SaveToFile(fileName)

            'Add visualization in PackTree
            Controls.CtlElementPack.RefreshPackTree()

            'add history item (and ask what requests 1..? items)
            Dim addAutoInsted As Boolean = False
            ' The auto-install question is asked only when this pack's ID differs from
            ' LastCreatedPackID. The history entry is written in either case, with a
            ' "category/name" path built from GetValue(Nothing).
            If PDS.LastCreatedPackID <> ps.Info.UniqueID Then
                If ModMsgBox.OEMsgBox(My.Resources.Text.Other._0243, ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.Yes Then
                    addAutoInsted = True
                End If
            End If
            PDS.AddPackToHistory(ps.Info.UniqueID, ps.Info.Category.GetValue(Nothing) & "/" & ps.Info.Name.GetValue(Nothing), addAutoInsted)

            If DBFunctionalityExpert Then ps.Info.PrintCompleteSummary()

            ' The save result is returned only at the end, so the tree refresh and history entry
            ' happen even when SaveToFile reported failure.
            Return bl
        End Function


        ''' <summary>
        ''' Unpacks a pack file into an existing pack element. wePack must be a WEPack, because
        ''' DirectCast throws for any other type. Its current contents, or a fresh WEPackContents,
        ''' are passed to Unpack, which fills them. They are stored back on the element only after a
        ''' successful unpack. skipParamWizard turns off the wizard and the confirmation dialogs.
        ''' </summary>
        Public Shared Function UnpackByWE(fileName$, wePack As WebElement.Elements.ElementBase,
                    Optional posX As Integer = -1, Optional posY As Integer = -1,
                    Optional packStored As DBPackStored = Nothing, Optional skipParamWizard As Boolean = False) As Boolean
            Dim wpack = DirectCast(wePack, WEPack)
            Dim info = wpack.GetWEPackContents()
            If info Is Nothing Then info = New WEPackContents

            'Unpack Pack
            Dim autoCreatedPages As Dictionary(Of String, String) = Nothing
            Dim pack = Unpack(Not skipParamWizard, fileName, packStored, Nothing, info, autoCreatedPages, posX, posY)

            ' On failure the element keeps its previous PackContents, because the assignment below
            ' is skipped.
            If pack Is Nothing Then Return False

            wpack.PackContents = info

            If info IsNot Nothing Then
                ' The message inserts the quoted pack name and the prefix that InitFromPack
                ' stored, e.g. "Gallery" and "PK3".
                Dim msgTxt$ = String.Format(My.Resources.Text.Other._0193, """" & info.PackName & """", info.PackPrefix)
                If info.WizardPages.Count > 0 AndAlso info.WizardPages(0).Params.Count > 0 Then
                    msgTxt &= " " & My.Resources.Text.Other._0194
                End If
                Dim msgAutCreatedPages$ = ""
                If autoCreatedPages IsNot Nothing AndAlso autoCreatedPages.Count > 0 Then
                    msgAutCreatedPages = DB.DBForm.FrmDBUnpackWizard.MessageAutoCreatedPages(autoCreatedPages)
                End If


                'Ask for saving the page
                Dim FrmRichMsgBoxImageType = Forms.FrmRichMsgBox.EnuRichMsgBoxImageType.About
                ' When the wizard is skipped no save question is asked.
                If skipParamWizard Then
                    If skipParamWizard = False Then
                        ModMsgBox.OEMsgBox(msgTxt, ModMsgBox.MsgBoxType.Info)
                    End If
                Else
                    ' Without skipping, the user chooses whether to save the active page now. Yes
                    ' calls SaveActive so the chosen parameters are kept.
                    msgTxt &= Environment.NewLine & Environment.NewLine & My.Resources.Text.Other._0231
                    If ModMsgBoxRich.OEMsgBoxRich(ModMsgBoxRich.MsgBoxRichType.ConfirmYesNo, "", msgTxt, "",
                            FrmRichMsgBoxImageType, My.Resources.Text.Other._0247, My.Resources.Text.Other._0246, "") = ModMsgBoxRich.MsgBoxRichReturn.Yes Then

                        'Save Pack Element to keep parameter selection
                        WebSite.UIAction.PageEdit.SaveActive()
                    End If
                End If

                ' The list of automatically created pages is shown only when the wizard was used
                ' and the list produced text.
                If skipParamWizard = False AndAlso S1(msgAutCreatedPages) Then
                    ModMsgBoxRich.OEMsgBoxRich(ModMsgBoxRich.MsgBoxRichType.ModalOk, "", msgAutCreatedPages, "", Forms.FrmRichMsgBox.EnuRichMsgBoxImageType.Warning, "", "", "")
                End If


                'Google Analytics - PackPlaced
                Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Action, "Dyn Pack placed: """ & info.PackName & """")
            End If


            Return True
        End Function
        ''' <summary>
        ''' Runs the whole unpack on the current page in a fixed order. First the user confirmations
        ''' and compatibility checks, then the pack prefix. Then the wizard without unpacking, the
        ''' deserialization and element insertion under a wait dialog, and the wizard again. Last
        ''' come the ID bookkeeping and the position shift. Each early exit returns Nothing, and on
        ''' success the unpacked DBElementPack is returned. With the default posX of -1 no
        ''' coordinate shift happens.
        ''' </summary>
        Public Shared Function Unpack(withUnpackWizard As Boolean, fname$, packStored As DBPackStored, r_listElemID As List(Of String), packContents As WEPackContents, ByRef autoCreatedPages As Dictionary(Of String, String), Optional posX As Integer = -1, Optional posY As Integer = 1) As DBElementPack
            ' A current form, page and page data structure are all required. If any is missing,
            ' nothing is changed.
            Dim PForm = DBTools.CurrForm : If PForm Is Nothing Then Return Nothing
            Dim page_act = DBTools.CurrPage : If page_act Is Nothing Then Return Nothing
            Dim pDS As WebElement.PageDynStructure = page_act.DB : If pDS Is Nothing Then Return Nothing

            'Read info about pack
            If packStored Is Nothing Then
                ' The file is loaded with onlyInfo False because the serialized pack body is
                ' needed further down.
                packStored = DBPackStored.LoadFromFile(fname, False)
                If packStored Is Nothing Then Return Nothing
            End If

            'Ask if it should be unpacked
            Dim strDescr$ = packStored.Info.GetDescriptionImportant
            ' The important description is shown for confirmation only when the wizard is used and
            ' S1 accepts the text. Any answer other than Yes cancels.
            If withUnpackWizard AndAlso S1(strDescr) Then
                If ModMsgBox.OEMsgBox(strDescr & Environment.NewLine & Environment.NewLine & My.Resources.Text.Other._0239, ModMsgBox.MsgBoxType.Question_YesNo, My.Resources.Text.Other._0238) <> ModMsgBox.MsgBoxReturn.Yes Then Return Nothing
            End If


            'Check if pack can be on the page 
            If PageAcceptsPack(packStored, page_act) = False Then
                ModMsgBox.OEMsgBox(My.Resources.Text.Other._0192, ModMsgBox.MsgBoxType.Critique)
                Return Nothing
            End If

            'Check if the pack is not allowed on the home page
            If packStored.Info.NoHomePage AndAlso page_act.IsDefaultPage Then
                ModMsgBox.OEMsgBox(My.Resources.Text.Other._0240, ModMsgBox.MsgBoxType.Critique)
                Return Nothing
            End If

            'Check if pack PHP usage and if the element Dynamic is supported and customer decides to import the feature
            If packStored.Info.NeedsPHP Then
                ' A pack that needs PHP switches the page's server scripting to PHP. The user is
                ' asked first only when the wizard is used, so an unpack without the wizard
                ' switches the page silently.
                If page_act.ServerSiteScripting <> WebElement.Page.EnuServerSiteScripting.Php Then

                    'Ask for Dynamic element PHP support
                    If withUnpackWizard Then
                        If ModMsgBox.OEMsgBox(My.Resources.Text.Other._0190, ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.No Then
                            Return Nothing
                        End If
                    End If

                    'Switch to PHP
                    page_act.ServerSiteScripting = WebElement.Page.EnuServerSiteScripting.Php
                    RPPage.PMListServerScripts.StartSelect()
                End If
            End If


            'Apply PackPrefix
            packStored.ApplyPackPrefixBeforeDeserializePack(NewPackPrefix(page_act))

            'Open wizard first time without unpack
            Dim blOpena As Boolean = False
            ' The prefix passed to ApplyPackPrefixBeforeDeserializePack just before this call
            ' comes from NewPackPrefix without saving it. DeserializeAndPreparePack computes it
            ' again and stores it in LastPackPrefix, so both use the same value, e.g.
            ' IncName("PK3"), as long as nothing changes LastPackPrefix in between. This first
            ' wizard call runs without unpacking, and the last argument is True when no wizard was
            ' requested.
            blOpena = DB.DBForm.FrmDBUnpackWizard.OpenDialogDuringUnpack(pDS, packStored, PForm, False, autoCreatedPages, (withUnpackWizard = False))
            If blOpena = False Then
                ' If the first wizard call fails, the user chooses: Yes aborts, and No continues
                ' with the unpack.
                If ModMsgBox.OEMsgBox(My.Resources.Text.Other._0183, ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.Yes Then Return Nothing
            End If

            'Unpack
            Dim binPack = packStored.PackSerialized
            ' UnpackOnPage runs inside Wait.RunFunction. Its five arguments travel in one
            ' ActionArg, and the one-argument overload unpacks them again. A Nothing result stops
            ' the unpack, but elements already added by UnpackOnPage stay on the page.
            Dim pack = Tools.Frm.Wait.RunFunction(Of DBElementPack)(
                New FuncWait(Of DBElementPack)(Function(arg) UnpackOnPage(DirectCast(arg, Wait.ActionArg(Of Byte(), DBPackStored, Object, Integer, Integer)))),
                New Wait.ActionArg(Of Byte(), DBPackStored, Object, Integer, Integer)(binPack, packStored, PForm, posX, posY),
                My.Resources.Text.Wait._0208, "", Wait.WaitIconType.Loading)
            If pack Is Nothing Then Return Nothing

            'Open wizard second time with unpack
            blOpena = DB.DBForm.FrmDBUnpackWizard.OpenDialogDuringUnpack(pDS, packStored, PForm, blOpena = False, autoCreatedPages, (withUnpackWizard = False))
            If Not blOpena Then
                ModMsgBox.OEMsgBox(My.Resources.Text.Other._0184, ModMsgBox.MsgBoxType.Info)
            Else
                'update packStored values
                packStored.ApplyAllParametersAfterUnpack()
            End If

            'Find pack elements
            Dim strPref$ = pack.PackPrefix

            'List with old IDs
            Dim listOldID As List(Of String)
            ' r_listElemID is passed ByVal. A caller's list is cleared and refilled with the new
            ' element IDs, but a list created here for a Nothing argument is not visible to the
            ' caller.
            If r_listElemID Is Nothing Then
                r_listElemID = New List(Of String)
            Else
                r_listElemID.Clear()
            End If
            listOldID = New List(Of String)
            ' listOldID runs parallel to r_listElemID, same order and length. For each element the
            ' OldToNewElemID entry whose value is the element's new ID provides the old ID, or ""
            ' when none matches. If several entries match, the last one wins.
            For Each el In pack.Elements
                r_listElemID.Add(el.ID)
                Dim valOld$ = ""
                For Each ol In pack.OldToNewElemID
                    If ol.Value = el.ID Then
                        valOld = ol.Key
                    End If
                Next
                listOldID.Add(valOld)
            Next

            'Shift all elements coordinates
            If Not ShiftElementsCoords(pack.Elements, posX, posY) Then Return Nothing

            'Init WEPackInfo
            If packContents IsNot Nothing Then
                Dim blInit = packContents.InitFromPack(pack, packStored, r_listElemID, listOldID)
                If Not blInit Then Return Nothing

                ' PackFile is updated only when a file name was given. When the caller passed
                ' packStored with an empty fname, the contents keep their previous PackFile.
                If S1(fname) Then packContents.PackFile = fname
            End If

            Return pack
        End Function


        ''' <summary>
        ''' Only elements at top level (no parent or "XBody") with absolute positioning and positive
        ''' pixel Left and Top take part. Their smallest Left and Top give the shift. For example,
        ''' elements at (50,80) and (120,40) with target (10,10) give minimum (50,40) and shift
        ''' (-40,-30), so they move to (10,50) and (80,10). A negative posX or posY means no shift.
        ''' </summary>
        Private Shared Function ShiftElementsCoords(elements As List(Of WebElement.Elements.ElementBase), posX%, posY%) As Boolean
            If posX < 0 Or posY < 0 Then Return True

            'get real element coordinates
            Dim myX = 1000000
            Dim myY = 1000000
            Dim myWidth = -1000000
            Dim myHeight = -1000000
            Dim l As New List(Of WebElement.Elements.ElementBase)
            For Each el In elements
                'only absolute layout
                If (S0(el.ParentID) OrElse el.ParentID = "XBody") AndAlso el.PositionType = WebElement.StylesManager.CssItems.CssEnum.PositionMode.absolute Then
                    Dim st = el.StylesSkin.BaseDiv("DEFAULT")

                    'only positive coordinates will be changed (design side)
                    Dim elX = 0, elY = 0
                    ' Both Left and Top must parse as pixels. Elements that do not parse or sit at
                    ' zero or negative coordinates keep their position and do not affect the
                    ' minimum.
                    If st.Left.TryGetNumberPx(elX, el) AndAlso st.Top.TryGetNumberPx(elY, el) Then
                        If elX > 0 AndAlso elY > 0 Then

                            'min element X and Y
                            If myX > elX Then myX = elX
                            If myY > elY Then myY = elY
                            l.Add(el)


                            'max element Width and Height
                            Dim elW = 0, elH = 0
                            If st.Width.TryGetNumberPx(elW, el) AndAlso st.Height.TryGetNumberPx(elH, el) Then
                                ' An element counts toward the extent when its width or its height
                                ' is positive. The extent is measured as Left+Width and
                                ' Top+Height.
                                If (elW > 0 Or elH > 0) Then
                                    If elX + elW > myWidth Then myWidth = elX + elW
                                    If elY + elH > myHeight Then myHeight = elY + elH

                                End If
                            End If

                        End If
                    End If
                End If
            Next

            'shift
            If myX < 1000000 And myY < 1000000 AndAlso l.Count > 0 Then
                'shift
                Dim shiftX% = posX - myX
                Dim shiftY% = posY - myY
                For Each el In l
                    Dim st = el.StylesSkin.BaseDiv("DEFAULT")

                    'only positive coordinates will be changed (design side)
                    Dim elX = 0, elY = 0
                    If st.Left.TryGetNumberPx(elX, el) AndAlso st.Top.TryGetNumberPx(elY, el) Then
                        ' The new positions are written as pixel strings into the DEFAULT base
                        ' style, e.g. 50 + (-40) gives "10px".
                        st.Left.SetCss((elX + shiftX).ToString & "px")
                        st.Top.SetCss((elY + shiftY).ToString & "px")
                    End If
                Next

                'increase myWidth, myHeight
                myWidth += shiftX
                myHeight += shiftY

                'extend XBody size if needed
                Dim xb = elements(0).Page.XBody
                If xb IsNot Nothing Then
                    Dim st = xb.StylesSkin.BaseDiv("DEFAULT")
                    ' The XBody size is read only when its Left and Right both use pixel units.
                    If st.Left.Unit = WebElement.StylesManager.CssItems.CssEnum.Unit.pixel _
                                AndAlso st.Right.Unit = st.Left.Unit Then
                        Dim xbWidth = st.Width.GetNumberPx(xb)
                        Dim xbHeight = st.Height.GetNumberPx(xb)

                        ' dx and dy are how far the moved elements reach past the XBody width and
                        ' height. A positive value means they go beyond it.
                        Dim dx As Integer = myWidth - xbWidth
                        Dim dy As Integer = myHeight - xbHeight

                        If (dx > 0 Or dy > 0) AndAlso dx < 0 Then
                            dx = 0
                            If dy < 0 Then dy = 0
                        End If

                    End If
                End If

            End If

            Return True
        End Function


        ''' <summary>
        ''' Returns False when the incoming pack clashes with any pack element on the page. The
        ''' checks are: the same ID while OneInstancePerPage is set, the incoming pack listing the
        ''' existing pack as incompatible, or the existing pack listing the incoming one. The
        ''' incompatibility check therefore works in both directions, and an empty page always
        ''' accepts.
        ''' </summary>
        Private Shared Function PageAcceptsPack(packStored As DBPackStored, page As WebElement.Page) As Boolean
            Dim myPackID$ = packStored.Info.UniqueID
            Dim myInstOnePerPage = packStored.Info.OneInstancePerPage
            Dim myIncPacks = packStored.Info.IncompatiblePacks
            Dim l = page.GetElementsCache(True)
            If l Is Nothing OrElse l.Count < 1 Then Return True

            For Each el In l
                If TypeOf el Is WebElement.Elements.Packs.WEPack Then
                    Dim cont = DirectCast(el, WebElement.Elements.Packs.WEPack).GetWEPackContents()
                    ' Pack elements without contents carry no ID and are ignored by all checks.
                    If cont IsNot Nothing Then
                        Dim pID = cont.PackUniqueID
                        'Check OneInstancePerPage option
                        If myInstOnePerPage And myPackID = pID Then
                            Return False
                        End If
                        'incompatible packs
                        If Not myIncPacks Is Nothing AndAlso myIncPacks.Contains(pID) Then Return False

                        'incompatible packs
                        If cont.IncompatiblePacksIDs.Count > 0 Then
                            For Each s In cont.IncompatiblePacksIDs
                                If s = myPackID Then Return False
                            Next
                        End If
                    End If
                End If
            Next

            Return True
        End Function


        ''' <summary>
        ''' Splits every dynamic structure item of ds into packList and nonPackList, clearing both
        ''' first. Items are classified by DSIIsFromPack. Values reachable only through the pack's
        ''' elements are then moved to the pack side, and so are the values and formatted items used
        ''' directly by the pack's dynamic elements. If either list is Nothing, nothing happens.
        ''' listElemID must be set when ds.Page exists, because it is enumerated without a check.
        ''' </summary>
        Public Shared Sub GetPackItems(ds As WebElement.PageDynStructure, packPref$, listElemID As List(Of String), packList As List(Of IDynStructItem), nonPackList As List(Of IDynStructItem))
            If packList Is Nothing _
                OrElse nonPackList Is Nothing _
            Then Exit Sub
            packList.Clear()
            nonPackList.Clear()

            'get list of pack elements
            Dim l As New List(Of WebElement.Elements.ElementBase)
            If ds.Page IsNot Nothing Then
                For Each elID In listElemID
                    Dim el = ds.Page.FindElementByID(elID)
                    If el IsNot Nothing Then l.Add(el)
                Next
            End If

            'get list of all used items
            Dim accList As New List(Of IDynStructItem)
            Dim accSrcList As New List(Of String)
            ' Table and relation lists are passed as Nothing here, so AddCompleteDynStructure
            ' fills local lists that this method never sees.
            If AddCompleteDynStructure(accList, accSrcList, Nothing, Nothing, ds) Then

                'sort pack/non-pack items
                Dim blPack As Boolean
                For Each el In accList
                    blPack = el.DSIIsFromPack(packPref, listElemID)

                    'dyn.values referencing pack elements from "main" wizard
                    If blPack = False AndAlso l.Count > 0 AndAlso TypeOf el Is DBValue Then
                        Dim dbv = DirectCast(el, DBValue)

                        'search for empty values with matching PackElement container (FormattedItems...)
                        If ds.DynFindDBValueUser(dbv) Is Nothing AndAlso ds.DynFindDBValueUser(dbv, l) IsNot Nothing Then
                            blPack = True
                        End If

                    End If

                    If blPack Then
                        packList.Add(el)
                    Else
                        nonPackList.Add(el)
                    End If
                Next

                'also add all used dyn.values in PackElement
                Dim page = DBTools.CurrPage
                ' This second pass looks elements up on DBTools.CurrPage, not on ds.Page.
                If page IsNot Nothing AndAlso listElemID IsNot Nothing Then
                    For Each peID In listElemID
                        Dim packPageElem = page.FindElementByID(peID)
                        If packPageElem IsNot Nothing AndAlso TypeOf packPageElem Is DBElem.WEDynamic Then
                            Dim el = DirectCast(packPageElem, DBElem.WEDynamic).DBEl
                            If el IsNot Nothing Then

                                'dyn values
                                For Each pr In el.Properties
                                    For Each dbv In pr.Values
                                        If dbv IsNot Nothing Then

                                            ' The Contains test keeps packList free of duplicates.
                                            ' Remove does nothing when the item is not in
                                            ' nonPackList.
                                            If Not packList.Contains(dbv) Then packList.Add(dbv)
                                            nonPackList.Remove(dbv)
                                        End If
                                    Next
                                Next

                                'html modifiers 
                                For Each m In el.HtmlModifiers
                                    If m IsNot Nothing Then
                                        Dim fi = m.FormattedItem(False, False)
                                        If fi IsNot Nothing Then

                                            If Not packList.Contains(fi) Then packList.Add(fi)
                                            nonPackList.Remove(fi)
                                        End If
                                    End If
                                Next

                            End If
                        End If
                    Next
                End If

            End If

        End Sub

        ''' <summary>
        ''' Returns a map from each pack DBValue to its printed value text, built from the items
        ''' GetPackItems puts on the pack side. Nothing is returned when the DB functionality is
        ''' off, ds is missing, S0 rejects packPref or the pack has no items. An empty dictionary is
        ''' returned when no value passes the filters.
        ''' </summary>
        Public Shared Function GetPackValues(ds As WebElement.PageDynStructure, packPref$, listElemID As List(Of String), ParamValuesSpecified As Boolean, Optional autoOnlyNonSet As Boolean = False) As Dictionary(Of DBValues.DBValue, String)
            If DBFunctionalityActivated = False Then Return Nothing
            If ds Is Nothing OrElse S0(packPref) Then Return Nothing

            'get list of pack items
            Dim packList As New List(Of IDynStructItem)
            Dim nonPackList As New List(Of IDynStructItem)
            GetPackItems(ds, packPref, listElemID, packList, nonPackList)
            If packList.Count < 1 Then Return Nothing


            'Get default values
            Dim deflVals As New Dictionary(Of DBValue, String)

            Dim dbv As DBValue
            For Each v In packList
                If TypeOf v Is DBValue Then
                    dbv = DirectCast(v, DBValue)
                    If dbv IsNot Nothing Then

                        'filter only param values
                        If ParamValuesSpecified AndAlso Not dbv.PackParameter Then Continue For 'next item

                        'autoOnlyNonSet
                        If autoOnlyNonSet = False Or dbv.Empty() Or dbv.PackParameter Then
                            Dim vout = ds.DynFindDBValueUser(dbv)
                            deflVals(dbv) = ds.DynPrintDBValueUser(vout, True, 32)
                        End If
                    End If
                End If
            Next

            Return deflVals
        End Function

        ''' <summary>
        ''' Selects the given element IDs in the open page editor. Nothing happens without a list or
        ''' an open editor.
        ''' </summary>
        Public Shared Sub SelectPackElements(listElemID As List(Of String))
            If listElemID Is Nothing OrElse BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            BaseForm.CurrentFrmPageEdit.SelectElements(listElemID.ToArray)
        End Sub

        ''' <summary>
        ''' Removes a pack's dynamic items from the structure, but keeps any pack item that a
        ''' non-pack item still depends on. It then deletes constant sources named with the pack
        ''' prefix that nothing references any more.
        ''' </summary>
        Public Shared Sub RemovePackItemsFromDynS(ds As WebElement.PageDynStructure, packPref$, listElemID As List(Of String))
            If DBFunctionalityActivated = False OrElse
                        ds Is Nothing Then Exit Sub
            If S0(packPref) Then Exit Sub

            'get list of pack items
            Dim packList As New List(Of IDynStructItem)
            Dim nonPackList As New List(Of IDynStructItem)
            GetPackItems(ds, packPref, listElemID, packList, nonPackList)

            'Remove used items
            Dim removeList As New List(Of IDynStructItem)(packList)
            Dim accSrcList As New List(Of String)

            Dim oldCount = nonPackList.Count
            ' FindAllUsedItems in internal mode appends to nonPackList everything the non-pack
            ' items depend on, and fills accSrcList. Only when the list grew can it now contain
            ' pack items, and those are taken off the removal list.
            If FindAllUsedItems(nonPackList, accSrcList, Nothing, Nothing, ds, True) _
                        AndAlso nonPackList.Count > oldCount Then
                For Each el In packList
                    If nonPackList.Contains(el) Then removeList.Remove(el)
                Next
            End If

            ' DSIDispose is called once for each remaining pack item.
            For Each el In removeList
                el.DSIDispose()
            Next

            'Remove unused @pack sources
            Dim csc = ds.DynConstContainer
            Dim l = csc.GetAllSrcIDs(True, Nothing)
            For Each srcId In l
                If srcId IsNot Nothing Then
                    ' Sources are matched by the "<packPref>!" start, e.g. "PK2!Colors". Such a
                    ' source is removed unless "<container name>.PK2!Colors" was collected as
                    ' used.
                    If srcId.StartsWith(packPref & "!") Then
                        If Not accSrcList.Contains(csc.Name & "." & srcId) Then csc.Remove(srcId)
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Deletes the listed elements through the editor, even if they are locked. The editor
        ''' selection is swapped for these elements and restored afterwards. The restored selection
        ''' no longer contains them, because they are removed from the saved list object first. The
        ''' caller's listElemID is emptied before the delete, but only when at least one element was
        ''' found.
        ''' </summary>
        Public Shared Sub RemovePackElements(listElemID As List(Of String))
            If listElemID Is Nothing OrElse listElemID.Count < 1 Then Exit Sub
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            'select elements in Page structure
            Dim page = BaseForm.CurrentFrmPageEdit.PageConnection.Page
            Dim a = BaseForm.CurrentFrmPageEdit.Selected.Elements
            BaseForm.CurrentFrmPageEdit.Selected.Elements = New List(Of WebElement.Elements.ElementBase)
            For Each elemId In listElemID
                Dim el = page.FindElementByID(elemId)
                If el IsNot Nothing Then
                    a.Remove(el)
                    BaseForm.CurrentFrmPageEdit.Selected.Elements.Add(el)
                End If
            Next

            'delete locked elements
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count > 0 Then
                For Each el In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    ' Both lock flags are cleared so DeleteSelectedElement does not skip the
                    ' pack's elements.
                    el.LockDelete = False
                    el.Locked = False
                Next
                listElemID.Clear()
                BaseForm.CurrentFrmPageEdit.DeleteSelectedElement(False)
            End If

            'select all old elements
            BaseForm.CurrentFrmPageEdit.Selected.Elements = a
        End Sub


        ''' <summary>
        ''' Deletes one pack element with the same swap-select-delete-restore steps as
        ''' RemovePackElements. This path does not clear lock flags and requires an open page
        ''' editor.
        ''' </summary>
        Public Shared Sub RemoveWEPack(wePack As WebElement.Elements.ElementBase)
            If wePack Is Nothing Then Exit Sub

            'select elements in Page structure
            Dim a = BaseForm.CurrentFrmPageEdit.Selected.Elements
            BaseForm.CurrentFrmPageEdit.Selected.Elements = New List(Of WebElement.Elements.ElementBase)
            a.Remove(wePack)
            BaseForm.CurrentFrmPageEdit.Selected.Elements.Add(wePack)

            'delete element
            BaseForm.CurrentFrmPageEdit.DeleteSelectedElement(False)

            'select all old elements
            BaseForm.CurrentFrmPageEdit.Selected.Elements = a
        End Sub


#Region "Create Pack"
        ''' <summary>
        ''' Builds the pack to save. Given elements, except a lone XBody, are added with the dynamic
        ''' items they use, and FindAllUsedItems adds everything those items depend on. Without such
        ''' elements the user may pack the whole dynamic structure instead. The items, tables,
        ''' relations and constant data are then added to the pack, and Nothing is returned for an
        ''' empty pack.
        ''' </summary>
        Protected Shared Function CreatePackToSave(page As WebElement.Page, Optional elements As List(Of WebElement.Elements.ElementBase) = Nothing, Optional showSelectParamValues As Boolean = False) As DBElementPack
            If page Is Nothing Then Return Nothing
            Dim PDS = page.DB
            ' When the DB functionality is off, a missing page structure is accepted and only the
            ' elements are packed.
            If PDS Is Nothing AndAlso DBFunctionalityActivated Then Return Nothing

            'Get all elements
            Dim p As New DBElementPack
            'used items
            Dim accList As New List(Of IDynStructItem)
            Dim accSrcList As New List(Of String)
            Dim accTableList As New List(Of DBSrc.DBTable)
            Dim accRelationList As New List(Of DBSrc.DBTableRelation)
            Dim elementsPacked As Boolean = False
            If elements IsNot Nothing AndAlso elements.Count > 0 Then
                ' A selection made only of the XBody counts as no selection and leads to the
                ' whole-structure question below.
                If elements.Count = 1 AndAlso elements(0).IsXBody Then
                Else
                    elementsPacked = True

                    For Each el In elements
                        If el IsNot Nothing AndAlso el.IsXBody = False Then
                            p.AddElement(el)
                            AddElementDynStructure(el, PDS, p, accList, accSrcList)  'get all dyn.items
                        End If
                    Next

                    'search for used items if the Dynamic element is present
                    If DBFunctionalityActivated Then
                        ' The return value is not checked here, unlike in the whole-structure path
                        ' below.
                        FindAllUsedItems(accList, accSrcList, accTableList, accRelationList, PDS)    'get used dyn.items

                        'Check for non existing dyn.items
                        Dim items = PDS.GetAllDynStructItems(True)
                        Dim wrongItems As New List(Of String)
                        Dim s$ = ""
                        For Each el In accList
                            If Not items.Contains(el) Then
                                wrongItems.Add(el.DSIPrintCaption)
                                s &= el.DSIPrintCaption & ";"
                            End If
                        Next
                        If wrongItems.Count > 0 Then
                            OEMsgBox("Error: wrong references, following items' duplicates are found:" & Environment.NewLine & s, ModMsgBox.MsgBoxType.Critique)
                        End If
                    End If

                End If
            End If


            'Search for all used Dyn.Items if no elements are packed
            If DBFunctionalityActivated AndAlso Not elementsPacked Then
                If OEMsgBox(My.Resources.Text.MsgBox._0281, ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.Yes Then
                    ' With an empty accList and normal mode, FindAllUsedItems hands over to
                    ' AddCompleteDynStructure, which collects the whole structure.
                    If FindAllUsedItems(accList, accSrcList, accTableList, accRelationList, PDS) = False Then Return Nothing

                Else
                    Return Nothing
                End If
            End If


            'Add all used Dyn.Items
            If DBFunctionalityActivated And accList.Count > 0 Then

                'Add Dyn.Items to Pack
                p.AddDynItems(accList)

                'Add used Tables and Relations
                p.AddTablesAndRelations(accTableList, accRelationList)

                'Add used Constant Data Values to Pack
                Try
                    ' The Try wraps the whole loop, so one failing constant source ends the loop.
                    ' The exception is captured, and the pack is still returned without the
                    ' remaining sources.
                    If accSrcList.Count > 0 Then
                        For Each s In accSrcList
                            p.AddConstantData(s, PDS, Nothing)
                        Next
                    End If
                Catch ex As Exception
                    OEBug.Capture(ex)
                End Try

            End If


            If p.IsEmpty Then
                Return Nothing
            Else
                Return p
            End If
        End Function
        ''' <summary>
        ''' Computes the closure of accList. The list is walked by index while entries are appended
        ''' to it, so new items are processed in the same pass. Items are appended by
        ''' DSIAllUsedItems, by OnRequest events that use a visited action pack, and by action packs
        ''' that contain a visited action. Constant source IDs go to accSrcList, and tables and
        ''' relations to their lists. It returns False only when a required list is Nothing or the
        ''' iteration limit is hit.
        ''' </summary>
        Public Shared Function FindAllUsedItems(accList As List(Of IDynStructItem), accSrcList As List(Of String), Optional accTableList As List(Of DBSrc.DBTable) = Nothing, Optional accRelationList As List(Of DBSrc.DBTableRelation) = Nothing, Optional ds As WebElement.PageDynStructure = Nothing, Optional internalUseMode As Boolean = False) As Boolean
            If accList Is Nothing OrElse accSrcList Is Nothing Then Return False
            If accTableList Is Nothing Then accTableList = New List(Of DBSrc.DBTable)
            If accRelationList Is Nothing Then accRelationList = New List(Of DBSrc.DBTableRelation)
            If accList.Count < 1 AndAlso Not internalUseMode Then Return AddCompleteDynStructure(accList, accSrcList, accTableList, accRelationList, ds)

            'loop until all items are defined
            Dim selPack = Not ModeDetailedChoice
            Dim askSelPack = Not ModeDetailedChoice
            Dim foundNewEvent As Boolean = False
            Dim iter = -1
            While True
                iter += 1
                ' When the end is reached and an event was seen, the work is done. Otherwise, in
                ' normal mode, the user may add OnRequest events. New events are appended at the
                ' current index, so processing continues with the first of them, and at the next
                ' end foundNewEvent ends the loop.
                If iter >= accList.Count Then
                    If foundNewEvent Then Return True

                    'check if event is needed for pack action
                    If internalUseMode Then Return True
                    ' The OnRequest-event question is skipped only after the user declined pack
                    ' actions. ds must be set here, because DynActions is read.
                    If Not (askSelPack And Not selPack) AndAlso
                                ds.DynActions.Count > 0 Then
                        If OEMsgBox(My.Resources.Text.Other._0177, ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.Yes Then
                            For Each ev In ds.DynEvents
                                Dim e = DirectCast(ev, DBEvent)
                                If e IsNot Nothing AndAlso e.EventType = DBEvent.EnuEventType.OnRequest Then
                                    If Not accList.Contains(e) Then
                                        foundNewEvent = True
                                        accList.Add(e)
                                    End If
                                End If
                            Next
                        End If
                    End If
                    If Not foundNewEvent Then Return True
                End If

                Dim el = accList(iter)
                ' Nothing entries are skipped without any processing.
                If el Is Nothing Then Continue While

                If TypeOf el Is DBValue Then
                    Dim v = DirectCast(el, DBValue)

                    'Get all used const sources
                    Dim cntr = v.SrcContainer
                    ' Only values held by a ConstSrcContainer register their full source ID, and
                    ' each ID is added once.
                    If cntr IsNot Nothing AndAlso TypeOf cntr Is Exchange.ConstSrcContainer Then
                        Dim id$ = v.GetFullSrcID()
                        If S1(id) AndAlso Not accSrcList.Contains(id) Then accSrcList.Add(id)
                    End If

                ElseIf TypeOf el Is DBEvent Then
                    ' Seeing any event makes the end-of-list step return at once, so the OnRequest
                    ' question is not asked.
                    foundNewEvent = True

                ElseIf TypeOf el Is DBActionPack AndAlso ds IsNot Nothing Then

                    'Ask about selecting pack actions
                    If Not selPack And Not askSelPack Then
                        selPack = (OEMsgBox(My.Resources.Text.Other._0244, ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.Yes)
                        askSelPack = True
                    End If
                    If selPack Then
                        'add all used events
                        For Each ev In ds.DynEvents
                            Dim e = DirectCast(ev, DBEvent)
                            If e IsNot Nothing AndAlso e.EventType = DBEvent.EnuEventType.OnRequest Then
                                ' Each OnRequest event whose ActionPacks include this action pack
                                ' is added once.
                                If e.ActionPacks.Contains(DirectCast(el, DBActionPack)) AndAlso Not accList.Contains(e) Then
                                    accList.Add(e)
                                End If
                            End If
                        Next
                    End If
                ElseIf TypeOf el Is DBActionBase AndAlso ds IsNot Nothing Then

                    'Ask about selecting pack actions
                    If Not selPack And Not askSelPack Then
                        selPack = (OEMsgBox(My.Resources.Text.Other._0244, ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.Yes)
                        askSelPack = True
                    End If
                    If selPack Then
                        ' A selected action adds the tables and relations it works on. If it is
                        ' not GenericShared, every action pack that contains it is added too.
                        Dim act = DirectCast(el, DBActionBase)
                        act.GetAllParticipatingTablesAndRelations(accTableList, accRelationList)

                        'add all non-generic actions from action packs
                        If Not act.GenericShared() Then
                            For Each ap In ds.DynActionPacks
                                Dim dbap = DirectCast(ap, DBActionPack)
                                If dbap IsNot Nothing Then
                                    If dbap.Actions.Contains(act) Then
                                        If Not accList.Contains(dbap) Then accList.Add(dbap)
                                    End If
                                End If
                            Next
                        End If

                    End If
                End If

                'Add underlying elements
                el.DSIAllUsedItems(accList)

                Dim veGG$ = el.DSIPrintCaption()

                ' DSIAllUsedItems has already appended this item's dependencies, so the list can
                ' keep growing. After more than 10000 processed entries the loop stops, and the
                ' failure path below runs.
                If iter > 10000 Then Exit While
            End While

            ' On failure accList is emptied, so callers never get a partial result together with
            ' False.
            accList.Clear()
            OEBug.Capture(New Exception("Unknown error while finding used dynamic items"))
            Return False
        End Function
    
        ''' <summary>
        ''' Adds the whole structure of ds: events, action packs, actions with their tables and
        ''' relations, conditions, filters and values. It then adds the formatted items of every
        ''' FormattedItemContainer and the source IDs of every ConstSrcContainer. Duplicates are
        ''' skipped. It returns False only when accList, accSrcList or ds is Nothing, and locally
        ''' created table and relation lists are lost to the caller.
        ''' </summary>
        Private Shared Function AddCompleteDynStructure(accList As List(Of IDynStructItem), accSrcList As List(Of String), accTableList As List(Of DBSrc.DBTable), accRelationList As List(Of DBSrc.DBTableRelation), ds As WebElement.PageDynStructure) As Boolean
            If accList Is Nothing OrElse accSrcList Is Nothing Then
                Return False
            End If
            If ds Is Nothing Then
                Return False
            End If
            If accTableList Is Nothing Then accTableList = New List(Of DBSrc.DBTable)
            If accRelationList Is Nothing Then accRelationList = New List(Of DBSrc.DBTableRelation)

            'loop whole DS structure and add all
            'events + actions
            For Each el In ds.DynEvents
                ' Every entry of DynEvents is cast to DBEvent, so any other type there would
                ' throw.
                Dim e = DirectCast(el, DBEvent)
                If Not accList.Contains(e) Then accList.Add(e)
            Next
            For Each el In ds.DynActionPacks
                If Not accList.Contains(el) Then accList.Add(el)
            Next
            For Each el In ds.DynActions
                If Not accList.Contains(el) Then
                    accList.Add(el)
                    DirectCast(el, DBActionBase).GetAllParticipatingTablesAndRelations(accTableList, accRelationList)
                End If
            Next
            'filters + conditions
            For Each el In ds.DynConditions
                If Not accList.Contains(el) Then accList.Add(el)
            Next
            For Each el In ds.DynFilters
                If Not accList.Contains(el) Then accList.Add(el)
            Next
            'values + constants
            For Each el In ds.DynValues
                If Not accList.Contains(el) Then accList.Add(el)
            Next

            'constants
            Dim dict = ds.DynSpecialContainers
            For Each el In dict.Values
                If TypeOf el Is Exchange.FormattedItemContainer Then
                    Dim fic = DirectCast(el, Exchange.FormattedItemContainer)
                    Dim l = fic.GetAllSrcIDs(True, Nothing)
                    If l Is Nothing Then Continue For 'next items
                    For Each i In l
                        Dim fi = fic.GetItem(i)
                        If fi IsNot Nothing AndAlso
                                Not accList.Contains(fi) Then accList.Add(fi)
                    Next
                End If

                If TypeOf el Is Exchange.ConstSrcContainer Then
                    Dim csc = DirectCast(el, Exchange.ConstSrcContainer)
                    Dim l = csc.GetAllSrcIDs(False, Nothing)
                    If l Is Nothing Then Continue For 'next items
                    For Each i In l
                        ' Source IDs are stored as "<container name>.<source id>", e.g. container
                        ' "C" and source "s" give "C.s". RemovePackItemsFromDynS builds the same
                        ' form when it checks for used sources.
                        i = el.Name & "." & i
                        If Not accSrcList.Contains(i) Then accSrcList.Add(i)
                    Next
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Collects the property values and HTML-modifier formatted items of a dynamic element into
        ''' usedDynItems, without duplicates, then repeats this for all template children. Children
        ''' are walked whatever their type. A dynamic element without DBEl exits before its children
        ''' are visited.
        ''' </summary>
        Private Shared Sub AddElementDynStructure(element As WebElement.Elements.ElementBase, ds As WebElement.PageDynStructure, pack As DBElementPack, usedDynItems As List(Of IDynStructItem), usedDynSrc As List(Of String))
            'Dynamic element
            If DBFunctionalityActivated Then
                If TypeOf element Is DBElem.WEDynamic Then
                    Dim el = DirectCast(element, DBElem.WEDynamic).DBEl
                    If el Is Nothing Then Exit Sub

                    'DB values
                    For Each p In el.Properties
                        If p Is Nothing Then Continue For
                        For Each v In p.Values
                            If v Is Nothing Then Continue For
                            If usedDynItems.Contains(v) = False Then usedDynItems.Add(v)
                        Next
                    Next

                    'HTML Modifiers 
                    For Each m In el.HtmlModifiers
                        If m Is Nothing Then Continue For
                        If m.FormattedItem(False, False) IsNot Nothing Then
                            ' FormattedItem is called again for the Contains test and the Add. The
                            ' duplicate check compares the object returned by that call.
                            If usedDynItems.Contains(m.FormattedItem(False, False)) = False Then usedDynItems.Add(m.FormattedItem(False, False))
                        End If
                    Next
                End If
            End If

            'Add all templates children
            If element.Templates IsNot Nothing AndAlso element.Templates.Elements IsNot Nothing Then
                For Each el In element.Templates.Elements
                    AddElementDynStructure(el, ds, pack, usedDynItems, usedDynSrc)
                Next
            End If
        End Sub


        ''' <summary>
        ''' Adds all template descendants depth-first to accList. An element already in the list is
        ''' neither added again nor descended into. The XBody and Nothing stop the walk.
        ''' </summary>
        Private Shared Sub RecursiveAddChildren(accList As List(Of WebElement.Elements.ElementBase), element As WebElement.Elements.ElementBase)
            If element Is Nothing OrElse accList Is Nothing OrElse element.IsXBody Then Exit Sub
            If element.Templates.Elements.Count < 1 Then Exit Sub

            For Each el In element.Templates.Elements
                If Not accList.Contains(el) Then
                    accList.Add(el)

                    'recursion
                    RecursiveAddChildren(accList, el)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Expands the caller's list in place with all template descendants. It then asks each
        ''' element for related elements through OnAddElementsUsingThisElement, checked against the
        ''' full page element cache. Those land in lHidden, and they are added only if the user
        ''' confirms after seeing their count.
        ''' </summary>
        Private Shared Sub CheckAddChildAndHiddenElements(elements As List(Of WebElement.Elements.ElementBase), page As WebElement.Page)
            If elements Is Nothing OrElse elements.Count < 1 Then Exit Sub
            If page Is Nothing Then Exit Sub

            'Add all children and pretty elements
            Dim lOLD = page.GetElementsCache(False)
            Dim lHidden As New List(Of WebElement.Elements.ElementBase)

            'current scope
            Dim lAdd As New List(Of WebElement.Elements.ElementBase)
            For Each el In elements
                RecursiveAddChildren(lAdd, el)
            Next
            For Each el In lAdd
                If Not elements.Contains(el) Then elements.Add(el)
            Next

            'add "pretty" elements 
            For Each el In elements
                el.OnAddElementsUsingThisElement(lOLD, lHidden)
            Next

            If lHidden.Count > 0 Then
                If OEMsgBox(String.Format(My.Resources.Text.Other._0229, lHidden.Count), ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.Yes Then
                    For Each el In lHidden
                        If Not elements.Contains(el) Then elements.Add(el)
                    Next
                End If
            End If

        End Sub

        ''' <summary>
        ''' Adapter for Wait.RunFunction. It unpacks the five ActionArg fields and calls the main
        ''' overload.
        ''' </summary>
        Private Shared Function UnpackOnPage(actionArg As Wait.ActionArg(Of Byte(), DBPackStored, Object, Integer, Integer)) As DBElementPack
            Return UnpackOnPage(actionArg.Argument1, actionArg.Argument2, actionArg.Argument3, CType(actionArg.Argument4, Integer), CType(actionArg.Argument5, Integer))
        End Function
        ''' <summary>
        ''' Deserializes the pack with a fresh prefix, adds its elements to the current page and
        ''' updates the page structure. Exceptions while adding are captured, not rethrown, so the
        ''' pack is still returned. The editor is reloaded when elements were added, and when only
        ''' dynamic items came in a count message is shown first.
        ''' </summary>
        Private Shared Function UnpackOnPage(packSerialized() As Byte, packStored As DBPackStored, parentForm As Object, Optional posX% = 10, Optional posY% = 10) As DBElementPack
            If packSerialized Is Nothing Or parentForm Is Nothing Then Return Nothing
            Dim page_act = DBTools.CurrPage : If page_act Is Nothing Then Return Nothing

            'Unpack Pack
            Exchange.DBSerialization.Reset()
            ' DeserializeAndPreparePack also stores the new prefix in LastPackPrefix, so the next
            ' unpack gets a different prefix.
            Dim pack As DBElementPack = DeserializeAndPreparePack(packSerialized, page_act)
            If pack Is Nothing Then Return Nothing

            'update some DB.Pack feature (after unpack in Unp.Wizard)
            If packStored IsNot Nothing Then
                ' packStored is linked to this pack before ApplyParametersDuringUnpack, which runs
                ' before any element is added.
                packStored.Pack = pack
                packStored.ApplyParametersDuringUnpack()
            End If

            'store counts
            Dim l = pack.Elements
            ' elemCount counts dynamic items, not elements. It feeds the info message shown when
            ' no elements were added.
            Dim elemCount% = pack.DynItems.Count
            Dim hasElem As Boolean = (l IsNot Nothing AndAlso l.Count > 0)

            'Add elements
            Try
                ' The flag marks the page as being filled by an unpack. The Finally clause resets
                ' it even when an exception occurs.
                page_act.AddingElementsDuringUnpack = True

                'element maps of the added elements
                Dim EMapAdd As New List(Of WebSite.SiteMap.ElementMap)

                ' AddElement can give elements new IDs, so the IDs are recorded before the loop
                ' and the change is recorded after it.
                If hasElem Then
                    'store old elements before add
                    pack.StoreOldElemIDs()

                    'Add all top-level elements
                    For Each el In l
                        If el.IsXBody = False Then
                            ' An element is added here only when it has no parent, has the XBody
                            ' as parent, or its parent is not part of the pack. Elements whose
                            ' parent is also in the pack are skipped by this loop.
                            Dim added = (S0(el.ParentID) OrElse el.ParentID = "XBody")
                            If added = False Then
                                'add only if the parent is not in the pack
                                added = True
                                For Each r In l
                                    If el.ParentID = r.ID Then
                                        added = False
                                        Exit For
                                    End If
                                Next
                            End If
                            If added Then

                                'Add all child elements and define their parent
                                Dim EMA As WebSite.SiteMap.ElementMap = Nothing

                                ' The positions are Object, so += is late-bound.
                                ' GetElementTopLeft's offset is added to the requested position,
                                ' e.g. posX 10 and an element top-left at (50,80) give 60 and 90.
                                Dim xPos As Object = posX
                                Dim yPos As Object = posY
                                Dim pPL = Forms.FrmPageEdit.GetElementTopLeft(el, True)
                                If pPL IsNot Nothing Then
                                    xPos += pPL.X
                                    yPos += pPL.Y
                                End If

                                ' When the parent cannot be found on this page, the element is
                                ' placed in the XBody's "Content" template.
                                Dim p = page_act.FindElementByID(el.ParentID)
                                If p Is Nothing Then
                                    el.ParentID = "XBody"
                                    el.TemplateName = "Content"
                                End If

                                ' EMA is filled by AddElement with the element's map entry. It is
                                ' collected only when set.
                                page_act.AddElement(el, EMA, -1, -1, -1, xPos, yPos, True)

                                If EMA IsNot Nothing Then EMapAdd.Add(EMA)
                            End If
                        End If
                    Next

                    'Detect new -> Old ID
                    pack.StoreElementIDsChange()
                End If

                'Add missing DB Column items and replace Elem.ID in id="rs-..." format ids
                pack.AddMissingDBColumns()
                ' Missing columns and relations are completed after the elements exist and before
                ' the structure update below.
                pack.AddMissingRelations()

                'update page.DynStructure data
                Exchange.DBSerialization.UpdateAfterDeserialization(page_act, Exchange.DBSerialization.EnuDeserializeMode.dmUnPack)

                'copy different database sources to new file
                pack.UpdateOtherSources(page_act.DB)

                'Call events related to new pack elements
                If hasElem Then
                    ' IDPOnAfterUnpack runs only after the structure update and the source copy,
                    ' so elements see the final data.
                    For Each el In l
                        If TypeOf el Is IDynPackElement Then
                            DirectCast(el, IDynPackElement).IDPOnAfterUnpack(pack, page_act.DB)
                        End If
                    Next
                End If

                'update element map if elem. exists
                If hasElem AndAlso TypeOf parentForm Is Forms.FrmPageEdit Then
                    ' All collected element maps are added to the editor's element map in one
                    ' call.
                    DirectCast(parentForm, Forms.FrmPageEdit).ControlElementMap.RunElementMap(Controls.CtlElementMap.EnuElementMapAction.Add, EMapAdd)
                End If

            Catch ex As Exception
                OEBug.Capture(ex)

            Finally
                page_act.AddingElementsDuringUnpack = False
            End Try

            'reload already open frmPageEdit
            If hasElem AndAlso TypeOf parentForm Is Forms.FrmPageEdit Then
                DirectCast(parentForm, Forms.FrmPageEdit).ReloadCurrentEditor()
            Else
                'info message if no new elements
                If elemCount > 0 Then
                    ' No elements were added here, so the count of unpacked dynamic items is
                    ' reported. The editor is still reloaded when the parent form is a page
                    ' editor.
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0282, elemCount.ToString), ModMsgBox.MsgBoxType.Info)

                    'reload page if elements are not present
                    If TypeOf parentForm Is Forms.FrmPageEdit Then
                        DirectCast(parentForm, Forms.FrmPageEdit).ReloadCurrentEditor()
                    End If
                End If
            End If


            Return pack
        End Function


        ''' <summary>
        ''' Returns "PK1" when the page has no last prefix, otherwise IncName of the last one. The
        ''' result is not stored here, so repeated calls return the same value until
        ''' DeserializeAndPreparePack saves it.
        ''' </summary>
        Friend Shared Function NewPackPrefix(page As WebElement.Page) As String
            'next prefix after the last used one
            Dim s$ = ""
            If page.DB IsNot Nothing Then
                s = page.DB.LastPackPrefix
            End If
            If S0(s) Then s = "PK1" Else s = IncName(s)
            Return s
        End Function
        ''' <summary>
        ''' Deserializes the bytes, assigns the next prefix and lets the pack adjust itself with it
        ''' through OnAfterDeserialize. The prefix is then recorded in page.DB.LastPackPrefix, which
        ''' advances the sequence used by NewPackPrefix.
        ''' </summary>
        Private Shared Function DeserializeAndPreparePack(packSerialized() As Byte, page As WebElement.Page) As DBElementPack
            If page Is Nothing Then Return Nothing

            Dim pack = DBElementPack.DeserializePack(packSerialized)
            If pack Is Nothing Then Return Nothing

            Dim s = NewPackPrefix(page)
            pack.PackPrefix = s
            pack.OnAfterDeserialize(pack.PackPrefix, page.DB)
            page.DB.LastPackPrefix = s

            Return pack
        End Function

        ''' <summary>
        ''' Returns the link itself when the page already owns it. Otherwise Empty, FreeUrl,
        ''' CustomPage and CurrentPage links get a new ID. Anchor links get one only when their
        ''' DEFAULT link is set, and any other type, or an unset anchor, yields Nothing.
        ''' </summary>
        Friend Shared Function UpdateStoredLink(link As WebElement.LinksManager.Link, page As WebElement.Page) As WebElement.LinksManager.Link
            If link Is Nothing Then Return Nothing

            'return original link or add a new one?
            If page IsNot Nothing AndAlso page.LinksPage IsNot Nothing AndAlso page.LinksPage.Links.Contains(link) Then Return link

            Select Case link.GetLinkType
                Case WebElement.LinksManager.Link.EnuLinkType.Empty
                    'No Link, add as new
                    link.NewID()

                Case WebElement.LinksManager.Link.EnuLinkType.Anchor
                    'Add link only if it is set
                    If S0(link.GetLink("DEFAULT")) Then Return Nothing
                    link.NewID()

                Case WebElement.LinksManager.Link.EnuLinkType.FreeUrl
                    link.NewID()

                Case WebElement.LinksManager.Link.EnuLinkType.CustomPage
                    link.NewID()

                Case WebElement.LinksManager.Link.EnuLinkType.CurrentPage
                    link.NewID()

                Case Else
                    Return Nothing
            End Select

            If page IsNot Nothing Then
                Dim l = page.LinksPage
            End If

            Return link
        End Function

        ''' <summary>
        ''' Counts the consecutive "B:" markers starting at the first one found. "B:B:x" gives 2,
        ''' "xB:y" gives 1, and "abc" gives 0. A string that ends right after the markers, such as
        ''' "B:" or "B:B:", also gives 0.
        ''' </summary>
        Friend Shared Function BaseTemplateLevelFromID(id$) As Integer
            If S0(id) Then Return 0
            Dim pos = id.IndexOf("B:")
            If pos < 0 Then Return 0

            Dim coun% = 0
            While True
                coun += 1
                pos += 2
                If pos >= id.Length Then Return 0
                If Not id.Substring(pos).StartsWith("B:") Then
                    Return coun
                End If
            End While

            Return 0
        End Function


        ''' <summary>
        ''' Returns the digits directly before the separator position, which defaults to the first
        ''' "!", followed by "-" when addDash is set. "AB12!x" gives "12-", while "AB!x" or a "!" at
        ''' position 0 gives "".
        ''' </summary>
        Private Shared Function _OldPackSuffix_NumPart(name$, Optional addDash As Boolean = True, Optional posPackSuffEnd As Integer = -1) As String
            Dim s$ = "" : If posPackSuffEnd < 0 Then posPackSuffEnd = name.IndexOf("!")
            If posPackSuffEnd > 0 Then
                Dim coun = posPackSuffEnd
                While coun > 0 AndAlso name(coun - 1) <= "9" AndAlso name(coun - 1) >= "0"
                    coun -= 1
                End While
                If coun < posPackSuffEnd Then
                    s = name.Substring(coun, posPackSuffEnd - coun)
                    If addDash Then s &= "-"
                End If
            End If
            Return s
        End Function

        ''' <summary>
        ''' Replaces any old prefix with the new one while keeping the template level. For example,
        ''' "B:PK1!Menu" with packPref "PK2" has level 1, becomes "1-Menu" after the old prefix
        ''' part, then "B-1-Menu", and finally "PK2!B-1-Menu". Only the trailing digits of an old
        ''' prefix survive.
        ''' </summary>
        Public Shared Function ModifyNameOnUnpack(origName$, packPref$) As String
            Dim packSuff$ = "!"
            ' An empty or rejected packPref adds nothing, so the result has no "!" part at the
            ' front.
            If S0(packPref) Then packPref = "" Else packPref = packPref & packSuff
            If origName Is Nothing Then origName = ""


            'remove base templates from start - they are removed also from elements and dynValues
            Dim packLevel = BaseTemplateLevelFromID(origName)
            Dim pos = origName.IndexOf("!")
            If pos > 0 Then
                origName = _OldPackSuffix_NumPart(origName, True, pos) & origName.Substring(pos + 1)
            End If
            origName = origName.Replace("B:", "")

            'add base templates in front
            origName = StrRepeat("B-", packLevel) & origName

            Return packPref & origName
        End Function

        Private Shared _SpecialContainerNames As New List(Of String)
        ''' <summary>
        ''' Fills the list of special container names on its first call. Any non-empty name outside
        ''' that list counts as an action container, e.g. "Session" gives False and "MyActions"
        ''' gives True.
        ''' </summary>
        Friend Shared Function IsActionContainer(containerName$) As Boolean
            If _SpecialContainerNames.Count < 1 Then
                _SpecialContainerNames.Add("ConstVals")
                _SpecialContainerNames.Add("FormattedItems")
                _SpecialContainerNames.Add("FormInputs")
                _SpecialContainerNames.Add("EventParams")
                _SpecialContainerNames.Add("URLParams")
                _SpecialContainerNames.Add("Session")
                _SpecialContainerNames.Add("Cookie")
                _SpecialContainerNames.Add("AutoVals")
            End If
            If S0(containerName) Then Return False

            Return (_SpecialContainerNames.Contains(containerName) = False)
        End Function
        ''' <summary>
        ''' Splits the ID at the first "." into container and name and rewrites each part for the
        ''' new pack. Action containers get the prefix, e.g. "MyActions.Save" becomes
        ''' "PK2!MyActions.Save". In "ConstVals" and "FormattedItems" the name gets it, e.g.
        ''' "ConstVals.Color" becomes "ConstVals.PK2!Color". Other containers stay unchanged, such
        ''' as "Session.User", and an ID without a container gets the prefix in front, e.g.
        ''' "PK2!Counter".
        ''' </summary>
        Public Shared Function ModifySrcIDOnUnpack(origID$, packPref$) As String
            Dim packSuff$ = "!"
            ' Only Nothing yields no prefix. An empty string still becomes "!".
            If packPref Is Nothing Then packPref = "" Else packPref = packPref & packSuff
            If origID Is Nothing Then origID = ""

            Dim cntr$ = ""
            Dim packLevel% = BaseTemplateLevelFromID(origID)
            Dim coun% = -1
            While True
                ' The loop body runs exactly once: coun is 0 on the first pass and 1 on the
                ' second, which exits.
                coun += 1 : If coun > 0 Then Exit While

                'Src Container
                Dim pos = origID.IndexOf(".")
                If pos > 0 Then
                    cntr = origID.Substring(0, pos) : origID = origID.Substring(pos + 1)

                    'add @Pack suffix to action containers
                    Dim pref$ = ModifyNameOnUnpack(cntr, "")
                    ' "B-" markers are removed before the lookup, so a template-level container
                    ' name is checked by its plain name.
                    If IsActionContainer(cntr.Replace("B-", "")) Then
                        cntr = packPref & pref
                    Else
                        cntr = cntr
                    End If
                Else
                    origID = origID
                End If
            End While

            'variable which are not modified ("ConstVals", "FormattedItems")
            cntr = cntr.Replace("B:", "")
            Dim container_NO_MODIF = (cntr = "ConstVals" OrElse cntr = "FormattedItems")
            If container_NO_MODIF Then
                ' For the two constant containers the name part gets the prefix and the template
                ' level of the full original ID. This matches the "<prefix>!" start that
                ' RemovePackItemsFromDynS looks for.
                origID = packPref & StrRepeat("B-", packLevel) & ModifyNameOnUnpack(origID, "")
            End If

            If S1(cntr) Then
                origID = cntr & "." & origID
            ElseIf container_NO_MODIF = False Then
                origID = packPref & origID
            End If

            Return origID
        End Function

#End Region

    End Class
End Namespace
