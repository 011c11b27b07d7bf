' Imports translated XLIFF files back into the site and tracks translation state. Both import
' entry points first close open page editors and load the saved translation record. They then
' obtain a folder of XLIFF files: either one the user chooses, or one filled by downloading each
' file from the translation service under an underscore-prefixed name. That folder goes to
' ImportXLIFF, which parses each file with GetListTraductionFromXML, checks its languages and
' project ID, and writes the target-language text into pages or site-structure folder names. The
' source-language text of each handled string is recorded in the saved translation record, and the
' caller persists that record only when ImportXLIFF returns True.
Imports zenleTro.WebSite.Config

Namespace WebSite.Translation


    ''' <summary>
    ''' Holds the source and target text of one XLIFF trans-unit; GetListTraductionFromXML keys
    ''' these by the unit's id.
    ''' </summary>
    Class ItemTranslation
        Public Property Source As String
        Public Property Target As String
        Public Sub New(Source As String, Target As String)
            Me.Source = Source
            Me.Target = Target
        End Sub
    End Class
    ''' <summary>
    ''' Stateless helpers: every member is Shared, and state passes through the TranslationConfig
    ''' and TranslationSaveConfig arguments.
    ''' </summary>
    Class TranslationImport
        ''' <summary>
        ''' import manual translation
        ''' </summary>
        ''' <returns></returns>
        Friend Shared Function ImportManualTranslation(actionArg As Wait.ActionArg(Of TranslationConfig)) As Boolean
            ' Takes the config carried in Argument1 so the import can be called in the
            ' action-argument form, and hands the work to the private overload.
            Return ImportManualTranslation(actionArg.Argument1)
        End Function
        Private Shared Function ImportManualTranslation(Translation As TranslationConfig) As Boolean
            ' The import goes ahead only when CloseAll reports success; otherwise the function
            ' ends without reading or writing any file.
            If UIAction.PageEdit.CloseAll() Then

                Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Action, "Translation : import manual")
                Dim TranslationSaveConfig As TranslationSaveConfig
                Dim TranslationSaveConfigConn As New TranslationSaveConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
                TranslationSaveConfig = TranslationSaveConfigConn.Open()
                ' When Open returns Nothing, a fresh empty record is used instead, so ImportXLIFF
                ' always has a ListPage to add pages to.
                If TranslationSaveConfig Is Nothing Then TranslationSaveConfig = New zenleTro.WebSite.Config.TranslationSaveConfig()


                Dim DirPath As String
                Dim FrmSimpleFolderDialog = New Forms.FrmSimpleFolderDialog(Forms.FrmSimpleFolderDialog.EnuTypeFirstButton.zenleTro, True)
                FrmSimpleFolderDialog.Text = My.Resources.Text.MsgBox._0303
                If FrmSimpleFolderDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    DirPath = FrmSimpleFolderDialog.SelectedFolderPath
                    FrmSimpleFolderDialog.Dispose()
                    ' Manual mode passes True, so every .xliff file at the top of the chosen
                    ' folder is read, not only the underscore-prefixed downloads.
                    If ImportXLIFF(DirPath, Translation, TranslationSaveConfig, True) Then
                        'save conf translation
                        TranslationSaveConfigConn.TranslationSave = TranslationSaveConfig
                        TranslationSaveConfigConn.Save()
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' import translation OE
        ''' </summary>
        ''' <returns></returns>
        Friend Shared Function ImportOETranslation(actionArg As Wait.ActionArg(Of TranslationConfig)) As Boolean
            ' Takes the config from Argument1 in the same way as the manual import wrapper.
            Return ImportOETranslation(actionArg.Argument1)
        End Function
        Private Shared Function ImportOETranslation(Translation As TranslationConfig) As Boolean
            If UIAction.PageEdit.CloseAll() Then
                ' Downloads go to the translation's Path combined under the local root, and
                ' ImportXLIFF later reads this same folder.
                Dim dirPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, Translation.Path, "/"c)
                Dim FileGetTranlation As New OHTAPI()

                Dim TranslationSaveConfig As TranslationSaveConfig
                Dim TranslationSaveConfigConn As New TranslationSaveConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
                TranslationSaveConfig = TranslationSaveConfigConn.Open()
                If TranslationSaveConfig Is Nothing Then TranslationSaveConfig = New zenleTro.WebSite.Config.TranslationSaveConfig()

                ' Only a translation in the Translate state can be fetched; any other state shows
                ' an info message and returns before any download.
                If Translation.State <> TranslationConfig.EnuTranslationState.Translate Then
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0302, Modules.ModMsgBox.MsgBoxType.Info, "")
                    Return False
                End If

                'download file
                For Each item In Translation.ListFiles
                    ' Each file is stored as an underscore followed by its key, for example key K
                    ' becomes _K, which is the prefix ImportXLIFF uses in service mode to pick out
                    ' downloaded files.
                    Dim xPath As String = Tools.Path.CombinePath(dirPath, "_" & item.Key, "/"c)
                    Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0220, item.Key), True)
                    ' The first failed download stops the whole import, so a partial set of files
                    ' is never passed to ImportXLIFF.
                    If FileGetTranlation.DownloadFiles(xPath, item.Value) = False Then
                        Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0314, item.Key), Modules.ModMsgBox.MsgBoxType.Err, "")
                        Return False
                    End If
                Next

                Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Action, "Translation : import OHT")
                ' False selects service mode, so only underscore-prefixed files in dirPath are
                ' read.
                If ImportXLIFF(dirPath, Translation, TranslationSaveConfig, False) Then
                    'save conf translation
                    TranslationSaveConfigConn.TranslationSave = TranslationSaveConfig
                    TranslationSaveConfigConn.Save()
                End If
                Return False 'return false for refresh page edit with uc web explorer
            End If
        End Function

        ''' <summary>
        ''' import XLIFF TEMP
        ''' </summary>
        Friend Shared Function ImportXLIFF(path As String, Translation As TranslationConfig, ByRef TranslationSaveConfig As TranslationSaveConfig, manual As Boolean) As Boolean
            Dim ListLangFileInDirectory As OEIO.DirectoryInfo = New OEIO.DirectoryInfo(path, True, True)
            If ListLangFileInDirectory Is Nothing Then Return False

            ' The links map is loaded once for all files, and folder and page names are changed on
            ' this shared instance. SaveLinksMap writes it only after the loop, so an earlier
            ' return False leaves the map unsaved while pages already saved stay saved.
            Dim LinksMapConnection As New WebElement.LinksManager.LinksMapConnection(False)
            If LinksMapConnection.LinksMap Is Nothing Then Return False
            Dim LinksMap As WebElement.LinksManager.LinksMap = LinksMapConnection.LinksMap


            'xml file edit
            Dim XmlReaderSettings = New System.Xml.XmlReaderSettings()
            XmlReaderSettings.ValidationType = System.Xml.ValidationType.Schema
            XmlReaderSettings.ValidationFlags = System.Xml.Schema.XmlSchemaValidationFlags.ProcessInlineSchema Or System.Xml.Schema.XmlSchemaValidationFlags.ProcessSchemaLocation Or System.Xml.Schema.XmlSchemaValidationFlags.ReportValidationWarnings

            ' Only top-level files are scanned; subfolders of the import folder are ignored.
            For Each itemFile As OEIO.FileInfo In ListLangFileInDirectory.GetFiles("*", IO.SearchOption.TopDirectoryOnly, True, True)
                ' In service mode a file whose name lacks the underscore prefix is skipped:
                ' notes.xliff is ignored, but _a.xliff is read.
                If manual = False AndAlso itemFile.Name(True, True).StartsWith("_") = False Then Continue For

                Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0216, itemFile.Name(True, True)), True)
                Tools.Frm.Wait.SetText2(itemFile.Name(True, True), True)

                ' Files whose extension is not .xliff are passed over without any message.
                If itemFile.Extension(True, True) = ".xliff" Then 'xlf for temp

                    Dim listTranslationXML As New Dictionary(Of String, ItemTranslation)
                    Dim srcLang As String = String.Empty
                    Dim targetLang As String = String.Empty
                    Dim pageAbs As String = String.Empty
                    Dim pageRel As String = String.Empty
                    Dim IDProject As String = String.Empty
                    Dim SerialPage As String = String.Empty


                    'extract translation from XML
                    If GetListTraductionFromXML(itemFile.FullName(True, True), pageRel, pageAbs, IDProject, srcLang, targetLang, listTranslationXML) = False Then
                        Return False
                    End If

                    'control lang
                    If srcLang <> Translation.LanguageSource.TrueCode Or targetLang <> Translation.LanguageTarget.TrueCode Or IDProject <> Translation.ID Then
                        Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0304, itemFile.Name(True, True), My.Resources.Text.MsgBox._0305), Modules.ModMsgBox.MsgBoxType.Err, "")
                        Return False
                    End If


                    If IDProject <> Translation.ID Then
                        Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0304, itemFile.Name(True, True), My.Resources.Text.MsgBox._0306), Modules.ModMsgBox.MsgBoxType.Err, "")
                        Return False
                    End If


                    ' The original value Structure marks a file of site-structure names rather
                    ' than a page. Its unit ids are folder keys looked up in the links map, and
                    ' ids with no folder or an empty target are skipped.
                    If pageRel = "Structure" Then
                        For Each item In listTranslationXML
                            Dim LinksFolder As WebElement.LinksManager.Folder = LinksMap.FindFolder(item.Key)
                            If LinksFolder Is Nothing = False AndAlso String.IsNullOrEmpty(item.Value.Target) = False Then
                                LinksFolder.LocalizableNames.SetValue(item.Value.Target, Translation.LanguageTarget.Code)
                            End If
                        Next
                    Else


                        'open page for update object
                        Dim PageConn As WebElement.PageConn = Tools.Common.GlobalConfiguration.WorkingSystem.PageOpen(pageAbs)
                        If PageConn.Page Is Nothing Then
                            Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0304, itemFile.Name(True, True), My.Resources.Text.MsgBox._0307), Modules.ModMsgBox.MsgBoxType.Err, "")
                            Return False
                        End If

                        ' The page's serial from the links map is the key under which its strings
                        ' are recorded in TranslationSaveConfig.ListPage.
                        Dim LinksPage As WebElement.LinksManager.LinksPage = LinksMap.FindLinksPage(pageRel)
                        If LinksPage Is Nothing = False Then SerialPage = LinksPage.Serial

                        If String.IsNullOrEmpty(SerialPage) Then
                            Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0304, itemFile.Name(True, True), My.Resources.Text.MsgBox._0309), Modules.ModMsgBox.MsgBoxType.Err, "")
                        End If

                        ' A page seen for the first time gets an empty entry, which
                        ' UpdateTranslationSaveConfigLS needs because it indexes
                        ' ListPage(PageSerial) directly.
                        If TranslationSaveConfig.ListPage.ContainsKey(SerialPage) = False Then TranslationSaveConfig.ListPage.Add(SerialPage, New Dictionary(Of String, WebElement.DataType.LocalizableString))


                        'page ls
                        If listTranslationXML.ContainsKey("Title") AndAlso String.IsNullOrEmpty(listTranslationXML("Title").Target) = False Then
                            PageConn.Page.Title.SetValue(listTranslationXML("Title").Target, Translation.LanguageTarget.Code)
                        End If

                        If listTranslationXML.ContainsKey("Description") AndAlso String.IsNullOrEmpty(listTranslationXML("Description").Target) = False Then
                            PageConn.Page.Description.SetValue(listTranslationXML("Description").Target, Translation.LanguageTarget.Code)
                        End If

                        If listTranslationXML.ContainsKey("Keywords") AndAlso String.IsNullOrEmpty(listTranslationXML("Keywords").Target) = False Then
                            PageConn.Page.Keywords.SetValue(listTranslationXML("Keywords").Target, Translation.LanguageTarget.Code)
                        End If
                        ' The source-language text is recorded even when no translation was
                        ' applied, so the record holds these page strings whatever the file
                        ' contained.
                        UpdateTranslationSaveConfigLS(TranslationSaveConfig, Translation, SerialPage, "Title", PageConn.Page.Title)
                        UpdateTranslationSaveConfigLS(TranslationSaveConfig, Translation, SerialPage, "Description", PageConn.Page.Description)
                        UpdateTranslationSaveConfigLS(TranslationSaveConfig, Translation, SerialPage, "Keywords", PageConn.Page.Keywords)

                        'meta tags
                        For Each itemLocalizableString In PageConn.Page.MetaTags
                            If listTranslationXML.ContainsKey("MetaTags." & itemLocalizableString.Key) AndAlso String.IsNullOrEmpty(listTranslationXML("MetaTags." & itemLocalizableString.Key).Target) = False Then
                                itemLocalizableString.Value.SetValue(listTranslationXML("MetaTags." & itemLocalizableString.Key).Target, Translation.LanguageTarget.Code)
                            End If
                            UpdateTranslationSaveConfigLS(TranslationSaveConfig, Translation, SerialPage, "MetaTags." & itemLocalizableString.Key, itemLocalizableString.Value)
                        Next

                        'page name
                        If listTranslationXML.ContainsKey("PageName") AndAlso String.IsNullOrEmpty(listTranslationXML("PageName").Target) = False AndAlso LinksPage Is Nothing = False AndAlso String.IsNullOrEmpty(listTranslationXML("PageName").Target) = False Then
                            LinksPage.LocalizableNames.SetValue(listTranslationXML("PageName").Target, Translation.LanguageTarget.Code)
                            UpdateTranslationSaveConfigLS(TranslationSaveConfig, Translation, SerialPage, "PageName", LinksPage.LocalizableNames)
                        End If


                        Dim ListElem As List(Of WebElement.Elements.ElementBase) = PageConn.Page.GetElementsCache(False)
                        For Each item As WebElement.Elements.ElementBase In ListElem
                            Dim currentLocalizableString As New Dictionary(Of String, WebElement.DataType.LocalizableString)
                            Dim elementTranslationRefAbs As New Dictionary(Of String, String)


                            For Each itemLS In currentLocalizableString

                                If TranslationSaveConfig.ListPage(SerialPage).ContainsKey(itemLS.Key) = False Then
                                    TranslationSaveConfig.ListPage(SerialPage).Add(itemLS.Key, New WebElement.DataType.LocalizableString(itemLS.Value.GetValue(Translation.LanguageSource.TrueCode), Translation.LanguageSource.TrueCode))
                                Else
                                    TranslationSaveConfig.ListPage(SerialPage)(itemLS.Key).SetValue(itemLS.Value.GetValue(Translation.LanguageSource.TrueCode), Translation.LanguageSource.TrueCode)
                                End If

                                If listTranslationXML.ContainsKey(itemLS.Key) Then
                                    Dim itemTranslationXML As ItemTranslation = listTranslationXML(itemLS.Key)
                                    If String.IsNullOrEmpty(itemTranslationXML.Target) = False Then
                                        itemLS.Value.SetValue(itemTranslationXML.Target, Translation.LanguageTarget.Code)
                                    End If
                                End If
                            Next
                        Next

                        ' Each page is saved before the next file is read. A failed save stops the
                        ' import and leaves the remaining files unprocessed.
                        If Tools.Common.GlobalConfiguration.WorkingSystem.PageSave(PageConn, False, False, False) = False Then
                            Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0304, itemFile.Name(True, True), My.Resources.Text.MsgBox._0308), Modules.ModMsgBox.MsgBoxType.Err, "")
                            Return False
                        End If

                    End If

                End If

            Next

            ' Links map changes from all files are written once here, and the result of this save
            ' decides the overall result.
            If LinksMapConnection.SaveLinksMap() = False Then
                Return False
            End If

            Return True
        End Function
        ''' <summary>
        ''' Stores the source-language value of Ls under ElemKey for the page, adding an entry or
        ''' setting the source value on the existing one. ListPage must already contain PageSerial,
        ''' otherwise the indexer throws.
        ''' </summary>
        Private Shared Sub UpdateTranslationSaveConfigLS(TranslationSaveConfig As TranslationSaveConfig, Translation As TranslationConfig, PageSerial As String, ElemKey As String, ByRef Ls As WebElement.DataType.LocalizableString)
            If TranslationSaveConfig.ListPage(PageSerial).ContainsKey(ElemKey) = False Then
                TranslationSaveConfig.ListPage(PageSerial).Add(ElemKey, New WebElement.DataType.LocalizableString(Ls.GetValue(Translation.LanguageSource.TrueCode), Translation.LanguageSource.TrueCode))
            Else
                TranslationSaveConfig.ListPage(PageSerial)(ElemKey).SetValue(Ls.GetValue(Translation.LanguageSource.TrueCode), Translation.LanguageSource.TrueCode)
            End If
        End Sub
        'extract translation from XML
        Friend Shared Function GetListTraductionFromXML(XMLPath As String, ByRef PagePath As String, ByRef PagePathAbs As String, ByRef IDProject As String, ByRef SourceLanguage As String, ByRef TargetLanguage As String, ByRef listTranslationXML As Dictionary(Of String, ItemTranslation)) As Boolean

            ' Any exception is caught below, reported with the file name and turned into False.
            ' This includes a missing file, reference, source or target element, whose Value is
            ' read without a Nothing check, and a duplicate unit id refused by Dictionary.Add.
            Try
                Dim xmlDoc As New Xml.XmlDocument()
                ' With no resolver, loading does not fetch external DTDs or entities referenced by
                ' the file.
                xmlDoc.XmlResolver = Nothing
                xmlDoc.Load(XMLPath)
                Dim xpn = xmlDoc.CreateNavigator
                xpn.MoveToFirstChild()
                Dim nsmgr As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xpn.NameTable)
                ' Every XPath step uses the x prefix bound to the XLIFF 1.2 namespace, so elements
                ' in any other namespace are not matched.
                nsmgr.AddNamespace("x", "urn:oasis:names:tc:xliff:document:1.2")

                Dim xpnFile As Xml.XPath.XPathNavigator = xpn.SelectSingleNode("//x:file", nsmgr)
                ' The file element's original attribute carries either Structure or the page path
                ' relative to the local root.
                PagePath = xpnFile.GetAttribute("original", "")

                ' The first reference element anywhere in the document supplies the project ID
                ' that ImportXLIFF compares with TranslationConfig.ID.
                Dim xpnIDProject = xpn.SelectSingleNode("//x:reference", nsmgr)
                IDProject = xpnIDProject.Value.ToString

                SourceLanguage = xpnFile.GetAttribute("source-language", "")
                TargetLanguage = xpnFile.GetAttribute("target-language", "")

                PagePathAbs = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, PagePath, "/"c)
                If PagePath <> "Structure" Then
                    ' A page path must be non-empty, resolve inside the local root and name an
                    ' existing file, so an original such as ../other.html is refused before any
                    ' page is opened.
                    If String.IsNullOrEmpty(PagePath) OrElse IsInsideLocalRoot(PagePathAbs) = False OrElse OEIO.File.Exists(PagePathAbs, True, True) <> OESuccess.Yes Then
                        Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0304, Tools.Path.FormatElementName(XMLPath), My.Resources.Text.MsgBox._0309), Modules.ModMsgBox.MsgBoxType.Err, "")
                        Return False
                    End If
                End If

                ' Each trans-unit adds its id together with the text of its source and target
                ' children.
                Dim xpi As Xml.XPath.XPathNodeIterator = xpn.Select("//x:trans-unit", nsmgr)
                For Each xpnTransunit As Xml.XPath.XPathNavigator In xpi
                    Dim id As String = xpnTransunit.GetAttribute("id", "")
                    Dim source As String = xpnTransunit.SelectSingleNode("./x:source", nsmgr).Value.ToString
                    Dim target As String = xpnTransunit.SelectSingleNode("./x:target", nsmgr).Value.ToString
                    listTranslationXML.Add(id, New ItemTranslation(source, target))
                Next
                Return True

            Catch ex As Exception
                Modules.ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0304, Tools.Path.FormatElementName(XMLPath), ex.Message), Modules.ModMsgBox.MsgBoxType.Err, "")
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Resolves both paths with GetFullPath and tests for a case-insensitive prefix. Adding one
        ''' separator to the trimmed root keeps a sibling out: with root C:\site, C:\site2\a.html
        ''' fails while C:\site\a.html passes. An empty root falls back to the current directory.
        ''' </summary>
        Private Shared Function IsInsideLocalRoot(fullPath As String) As Boolean
            Dim root As String = Tools.Common.GlobalConfiguration.LocalRootPath
            If String.IsNullOrEmpty(root) Then root = "."
            Dim rootFull As String = Global.System.IO.Path.GetFullPath(root).TrimEnd("\"c, "/"c) & Global.System.IO.Path.DirectorySeparatorChar
            Dim targetFull As String = Global.System.IO.Path.GetFullPath(fullPath)
            Return targetFull.StartsWith(rootFull, StringComparison.OrdinalIgnoreCase)
        End Function
        ''' <summary>
        ''' Polls the service, through the wait dialog, for each translation in the Send state. A
        ''' zero result keeps the stored state, and any other result replaces it.
        ''' </summary>
        Friend Shared Sub VerifTranslationState()
            Dim ListTranslationConfigConn As New TranslationConfigConn(Tools.Common.GlobalConfiguration.LocalRootPath)
            Dim ListTranslationConfig As ListTranslationConfig = ListTranslationConfigConn.Open(Tools.Common.GlobalConfiguration.LocalRootPath)
            For Each itemTranslation As TranslationConfig In ListTranslationConfig.List
                Dim PathSitemap As String = String.Empty
                Dim FileGetTranlation As New OHTAPI()
                Dim resval As TranslationConfig.EnuTranslationState
                If itemTranslation.State = TranslationConfig.EnuTranslationState.Send Then
                    ' A failed check shows an error and stops polling the remaining translations,
                    ' but the list is still saved afterwards.
                    If Tools.Frm.Wait.RunFunction(Of Boolean)(AddressOf FileGetTranlation.VerifTranslationState, New Wait.ActionArg(Of String, String, String)(itemTranslation.ID, PathSitemap, resval), My.Resources.Text.Wait._0221, "", Wait.WaitIconType.Loading) = False Then
                        Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0315, Modules.ModMsgBox.MsgBoxType.Err, "")
                        Exit For
                    End If

                    If resval <> 0 Then itemTranslation.State = resval
                End If
            Next
            ListTranslationConfigConn.Save()
        End Sub
    End Class
End Namespace
