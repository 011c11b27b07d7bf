' Prepares a translation job from a TranslationConfig and hands it off either for manual work or
' to the OHTAPI quoting calls. CreateTranslationFiles walks the selected pages, gathers the
' localizable strings that still need work and writes one XLIFF 1.2 file per page, plus one for
' folder names, recording each written file in ListFiles. ExportManualTranslation then saves the
' config and opens the output folder. ExportOETranslation instead uploads each file, replaces
' ListFiles with the returned identifiers and totals the quote and word count. SendPurchase later
' posts those results through an auto-submitting HTML form shown in a page-view window.
Imports System.Web
Imports System.Windows.Forms
Imports System.Threading
Imports System.Xml
Imports zenleTro.Forms
Imports zenleTro.WebElement
Imports zenleTro.WebElement.LinksManager

Namespace WebSite.Translation
Class TranslationExport
    ''' <summary>
    ''' Writes the purchase form to a new temporary .htm file and opens it as an MDI child page
    ''' view, where the page's script submits the form as soon as it loads. The form carries the
    ''' ListFiles values, Quote, WordCount and Currency, which ExportOETranslation fills in, so that
    ''' call has to come first. Returns True whether or not the file was written.
    ''' </summary>
    Friend Shared Function SendPurchase(TranslationConfig As zenleTro.WebSite.Config.TranslationConfig) As Boolean
        Dim TmpFile As String = Tools.Path.GetTempFile(".htm", Tools.Path.EnuTempFolder.Misc)
        createTmpFormFileHTML(TmpFile, TranslationConfig)
        Dim FrmPageView As New FrmPageView("file:///" & TmpFile, Nothing, False, False)
        FrmPageView.Tag = My.Resources.Text.Other._0277
        FrmPageView.MdiParent = BaseForm.CurrentFrmMain
        FrmPageView.Show()
        Return True
    End Function

    ''' <summary>
    ''' Builds the whole page as a string with HtmlWriter and then writes it to TmpHTMLFilePath.
    ''' Returns False only when that write does not report success.
    ''' </summary>
    Private Shared Function createTmpFormFileHTML(TmpHTMLFilePath As String, TranslationConfig As zenleTro.WebSite.Config.TranslationConfig) As Boolean
        ' Joins the ListFiles values with commas: values "g1" and "g2" give "g1,g2". An empty
        ' ListFiles yields an empty string.
        Dim ListFiles As String = String.Empty
        Dim iFile As Integer = 0
        For Each item In TranslationConfig.ListFiles
            If iFile > 0 Then
                ListFiles &= "," & item.Value
            Else
                ListFiles = item.Value
            End If
            iFile += 1
        Next

        Dim Expertise As String
        ' With no competence code, the integer 0 is converted to the string "0", and that string
        ' is posted as the expertise.
        If String.IsNullOrEmpty(TranslationConfig.CompetenceCode) Then
            Expertise = 0
        Else
            Expertise = TranslationConfig.CompetenceCode
        End If

        Using html As New Common.HtmlWriter
            html.WriteDocType()
            html.WriteOpenTag("html")
            html.WriteAttribute("xmlns", "http://www.w3.org/1999/xhtml")
            html.WriteAttribute("dir", Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            html.WriteCloseTag() ' html
            html.WriteOpenTag("head")
            html.WriteCloseTag() ' head
            html.WriteOpenTag("title")
            html.WriteInlineText(My.Resources.Text.Other._0277)
            html.WriteCloseTag() ' title
            html.WriteEndTag("title", False)
            html.WriteEndTag("head", False)
            html.WriteOpenTag("body")
            html.WriteCloseTag() ' body
            ' The form is named "send" so that the script at the end can reach it as document.send
            ' and submit it without any user action.
            html.WriteOpenTag("form")
            html.WriteAttribute("method", "post")
            html.WriteAttribute("name", "send")
            html.WriteAttribute("action", "https://store.example/zenletro/store/TranslationManager.aspx")
            html.WriteCloseTag() ' form
            ' Each field is a plain text input holding one config value. The field names are the
            ' posted keys, so renaming one changes what the action page receives.
            HTMLInputWriter(html, "OEID", TranslationConfig.ID)
            ' Action is posted as its numeric enum value, not as its name.
            HTMLInputWriter(html, "Action", CStr(CInt(TranslationConfig.Action)))
            HTMLInputWriter(html, "SourceCode", TranslationConfig.Source)
            HTMLInputWriter(html, "TargetCode", TranslationConfig.Target)
            HTMLInputWriter(html, "Ressources", ListFiles)
            HTMLInputWriter(html, "Expertise", Expertise)
            HTMLInputWriter(html, "Currency", TranslationConfig.Currency)
            ' The posted culture is the UI thread's two-letter language, not the source or target
            ' language of the job.
            HTMLInputWriter(html, "CultureOE", Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName)
            HTMLInputWriter(html, "WordCount", CStr(TranslationConfig.WordCount))
            HTMLInputWriter(html, "Quote", CStr(TranslationConfig.Quote))
            html.WriteEndTag("form", False)
            html.WriteOpenTag("script")
            html.WriteAttribute("type", "text/javascript")
            html.WriteCloseTag() ' script
            html.WriteJsBlock("document.send.submit();")
            html.WriteEndTag("script", False)
            html.WriteEndTag("body", False)
            html.WriteEndTag("html", False)
            ' The write happens inside the Using block so that ReadHtml is taken before the writer
            ' is disposed. Any result other than OESuccess.Yes counts as failure.
            If OEIO.StreamWriter.WriteText(TmpHTMLFilePath, html.ReadHtml, True, True, True) <> OESuccess.Yes Then
                Return False
            End If
        End Using
        Return True
    End Function

    Private Shared Sub HTMLInputWriter(ByRef writer As Common.HtmlWriter, name As String, value As String)
        writer.WriteOpenTag("input")
        writer.WriteAttribute("type", "text")
        writer.WriteAttribute("name", name)
        writer.WriteAttribute("value", value)
        writer.WriteSelfCloseTag()
    End Sub

    ''' <summary>
    ''' Adapter that lets the export run as a Wait action; it forwards the action's first argument.
    ''' </summary>
    Friend Shared Function ExportManualTranslation(actionArg As Wait.ActionArg(Of zenleTro.WebSite.Config.TranslationConfig)) As Boolean
        Return ExportManualTranslation(actionArg.Argument1)
    End Function

    ''' <summary>
    ''' Creates the XLIFF files and checks that the output folder exists. It then marks the config
    ''' as Translate and appends it to the saved translation list before showing the folder. Any
    ''' failure shows an error box and returns False without saving.
    ''' </summary>
    Private Shared Function ExportManualTranslation(TranslationConfig As Config.TranslationConfig) As Boolean
        zenleTro.Tools.Various.GanalyticsTracking(zenleTro.Tools.Various.EnuGTrackMode.Action, "Translation : Export Manual")

        TranslationConfig.Method = zenleTro.WebSite.Config.TranslationConfig.EnuTranslationMethod.Manual

        If Not CreateTranslationFiles(TranslationConfig) Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0297, Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        Else
            ' The output folder is TranslationConfig.Path under the site root, the same folder
            ' that CreateXLIFFPAGE writes into.
            Dim FolderPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, TranslationConfig.Path, "/"c)
            If OEIO.Directory.Exists(FolderPath, True, True) <> OESuccess.Yes Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0403, Modules.ModMsgBox.MsgBoxType.Err, "")
                Return False
            Else
                TranslationConfig.State = zenleTro.WebSite.Config.TranslationConfig.EnuTranslationState.Translate
                AddTranslationConfig(TranslationConfig)

                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0313, Modules.ModMsgBox.MsgBoxType.Info, "")
                ' Opens the folder in the system shell so the user can pick up the XLIFF files.
                Process.Start(FolderPath)
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Adapter for running the quote step as a Wait action.
    ''' </summary>
    Friend Shared Function ExportOETranslation(actionArg As Wait.ActionArg(Of zenleTro.WebSite.Config.TranslationConfig)) As Boolean
        Return ExportOETranslation(actionArg.Argument1)
    End Function

    ''' <summary>
    ''' Creates the XLIFF files, then for each file uploads it and requests a quote, summing the
    ''' words and prices. On success the config holds the upload identifiers, the totals and the
    ''' currency, and its State becomes Send; unlike the manual path, nothing is saved here. An
    ''' empty identifier or a negative quote returns False at once, which leaves ListFiles unchanged
    ''' while Method and the written files remain.
    ''' </summary>
    Friend Shared Function ExportOETranslation(ByRef TranslationConfig As zenleTro.WebSite.Config.TranslationConfig) As Boolean

        Dim Quote As Decimal
        Dim WordCount As Long
        Dim ProofReading As Boolean
        zenleTro.Tools.Various.GanalyticsTracking(zenleTro.Tools.Various.EnuGTrackMode.Action, "Translation : Quote OHT")
        ' Only the ProofReading action turns on the proofreading flag passed to GetQuote; every
        ' other action sends it as False.
        If TranslationConfig.Action = zenleTro.WebSite.Config.TranslationConfig.EnuTranslationAction.ProofReading Then
            ProofReading = True
        Else
            ProofReading = False
        End If

        'Expertise
        Dim Expertise As String
        ' Uses the same "0" default as the form builder. The value is later converted with CInt
        ' for GetQuote.
        If TranslationConfig.CompetenceCode = "" Then
            Expertise = 0
        Else
            Expertise = TranslationConfig.CompetenceCode
        End If


        Dim TCAPI As New OHTAPI
        Dim ListFilesGuid As New Generic.Dictionary(Of String, String)
        Dim SiteFolderPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, TranslationConfig.Path, "/"c)

        Dim Currency As String
        ' The currency depends only on the UI language: "fr" gives EUR, and any other language
        ' gives USD.
        If System.Threading.Thread.CurrentThread.CurrentUICulture.TwoLetterISOLanguageName = "fr" Then
            Currency = "EUR"
        Else
            Currency = "USD"
        End If

        TranslationConfig.Method = zenleTro.WebSite.Config.TranslationConfig.EnuTranslationMethod.zenleTro

        If Not CreateTranslationFiles(TranslationConfig) Then
            Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0297, Modules.ModMsgBox.MsgBoxType.Err, "")
            Return False
        Else
            Tools.Frm.Wait.SetText1(My.Resources.Text.Wait._0217, Wait.WaitIconType.Loading, True)

            ' ListFiles keys are XLIFF file names relative to the output folder, as added by
            ' CreateXLIFFPAGE.
            For Each item In TranslationConfig.ListFiles
                Dim FilePath As String = Tools.Path.CombinePath(SiteFolderPath, item.Key, "/"c)
                Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0218, item.Key), True)
                ' SendFiles returns an identifier for the uploaded file. It is kept under the file
                ' name and later becomes that file's ListFiles value.
                Dim Guid As String = TCAPI.SendFiles(FilePath)
                If String.IsNullOrEmpty(Guid) Then
                    Return False
                Else
                    ListFilesGuid.Add(item.Key, Guid)
                End If
                Dim WC As Long = 0
                Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0219, item.Key), True)
                ' GetQuote fills WC by reference. Example: files quoted at 10.50 for 120 words and
                ' 7 for 80 words give a Quote of 17.50 and a WordCount of 200.
                Dim FQuote As Decimal = TCAPI.GetQuote(Guid, WC, ProofReading, CInt(Expertise), Currency)
                If FQuote < 0 Then
                    Return False
                Else
                    WordCount += WC
                    Quote += FQuote
                End If
            Next

            ' ListFiles is replaced as a whole, so the values that SendPurchase joins are the
            ' upload identifiers rather than the empty strings CreateXLIFFPAGE stored.
            TranslationConfig.ListFiles = ListFilesGuid
            TranslationConfig.Quote = Quote
            TranslationConfig.WordCount = WordCount
            TranslationConfig.Currency = Currency
            TranslationConfig.State = zenleTro.WebSite.Config.TranslationConfig.EnuTranslationState.Send
            Return True
        End If
    End Function

    ''' <summary>
    ''' Loads the saved list of translation configs from the site root, appends this one without
    ''' checking for an earlier entry, and saves the list back.
    ''' </summary>
    Friend Shared Sub AddTranslationConfig(ByVal TranslationConfig As Config.TranslationConfig)
        Dim TranslationConfigConn As New Config.TranslationConfigConn(zenleTro.Tools.Common.GlobalConfiguration.LocalRootPath)
        Dim ListTranslationConfig As Config.ListTranslationConfig = TranslationConfigConn.Open(zenleTro.Tools.Common.GlobalConfiguration.LocalRootPath)
        ListTranslationConfig.List.Add(TranslationConfig)
        TranslationConfigConn.ListTranslation = ListTranslationConfig
        TranslationConfigConn.Save()
    End Sub

    ''' <summary>
    ''' Walks each page in ListPages, collects its localizable strings and writes an XLIFF file for
    ''' each page that has any. It then writes a "Structure" file for the folder names. Returns
    ''' False as soon as a page cannot be opened or a file fails; files already written stay on
    ''' disk.
    ''' </summary>
    Private Shared Function CreateTranslationFiles(ByRef TranslationConfig As Config.TranslationConfig) As Boolean

        DB.Exchange.DBSerialization.Reset()

        Dim TranslationSaveConfigConn As New Config.TranslationSaveConfigConn(zenleTro.Tools.Common.GlobalConfiguration.LocalRootPath)
        ' The saved translations are loaded once and passed to every TranslationExist check, so
        ' that Light mode can skip strings that have not changed.
        Dim TranslationSaveConfig As Config.TranslationSaveConfig = TranslationSaveConfigConn.Open()

        For Each item In TranslationConfig.ListPages
            Tools.Frm.Wait.SetText2(String.Format(My.Resources.Text.Wait._0213, item.Key), True)
            ' Page keys are paths relative to the site root, so they are combined with the root
            ' before the page is opened.
            Dim PageConn As WebElement.PageConn = Tools.Common.GlobalConfiguration.WorkingSystem.PageOpen(Tools.Path.CombinePath(zenleTro.Tools.Common.GlobalConfiguration.LocalRootPath, item.Key, "/"c))
            If PageConn.Page Is Nothing Then
                Return False
            Else
                ' Pages hidden in the source language are skipped entirely and produce no file.
                If PageConn.Page.IsVisiblePerLanguage(TranslationConfig.LanguageSource.Code) Then
                    Dim ListElement As List(Of WebElement.Elements.ElementBase) = PageConn.Page.GetElementsCache(False)

                    Dim ListLocalisableString As New Generic.Dictionary(Of String, WebElement.DataType.LocalizableString)
                    Dim ListLocalisableStringInfo As New Generic.Dictionary(Of String, String)
                    Dim PageSerial As String = String.Empty

                    ' Each string is stored under a fixed id: Title, Description, Keywords,
                    ' MetaTags.<name> or PageName. These ids become the trans-unit ids and the
                    ' lookup keys in the saved translations.
                    If Not PageConn.Page.Title.IsEmpty And Not TranslationExist(TranslationConfig, TranslationSaveConfig, PageSerial, "Title", PageConn.Page.Title) Then
                        ListLocalisableString.Add("Title", PageConn.Page.Title)
                    End If
                    If Not PageConn.Page.Description.IsEmpty And Not TranslationExist(TranslationConfig, TranslationSaveConfig, PageSerial, "Description", PageConn.Page.Description) Then
                        ListLocalisableString.Add("Description", PageConn.Page.Description)
                    End If
                    If Not PageConn.Page.Keywords.IsEmpty And Not TranslationExist(TranslationConfig, TranslationSaveConfig, PageSerial, "Keywords", PageConn.Page.Keywords) Then
                        ListLocalisableString.Add("Keywords", PageConn.Page.Keywords)
                    End If
                    For Each itemtag In PageConn.Page.MetaTags
                        If Not itemtag.Value.IsEmpty And Not TranslationExist(TranslationConfig, TranslationSaveConfig, PageSerial, "MetaTags." & itemtag.Key, itemtag.Value) Then
                            ListLocalisableString.Add("MetaTags." & itemtag.Key, itemtag.Value)
                        End If
                    Next

                    ' The LinksPage stored as the dictionary value supplies the page's localized
                    ' name and its serial.
                    Dim LinksPage As LinksPage = item.Value
                    If Not LinksPage.LocalizableNames Is Nothing Then
                        If Not LinksPage.LocalizableNames.IsEmpty AndAlso Not TranslationExist(TranslationConfig, TranslationSaveConfig, PageSerial, "PageName", LinksPage.LocalizableNames) Then
                            ListLocalisableString.Add("PageName", LinksPage.LocalizableNames)
                        End If
                    End If

                    ' The serial set here is the one CreateXLIFFPAGE uses for its own
                    ' TranslationExist checks.
                    PageSerial = LinksPage.Serial


                    For Each ElementBase In ListElement
                        If ElementBase.IsVisiblePerLanguage(TranslationConfig.LanguageSource.Code) Then
                        End If
                    Next

                    ' A page with nothing left to translate gets no XLIFF file.
                    If ListLocalisableString.Count > 0 Then
                        If Not CreateXLIFFPAGE(TranslationConfig, item.Key, ListLocalisableString, ListLocalisableStringInfo, PageSerial, TranslationSaveConfig) Then
                            Return False
                        End If
                    End If
                End If
            End If
        Next

        ' Folder names go into one extra file named after "Structure", which is checked against an
        ' empty page serial.
        If TranslationConfig.ListFolder.Count = 0 Then
            Return True
        Else
            If Not CreateXLIFFPAGE(TranslationConfig, "Structure", TranslationConfig.ListFolder, Nothing, "", TranslationSaveConfig) Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes one XLIFF 1.2 document for a page. It contains a file element naming the source and
    ''' target languages, a header with the page path, the config ID and the tool version, and one
    ''' trans-unit per source string that is non-empty and not already translated. Each unit holds
    ''' the source text in CDATA and an empty target. The file name goes into ListFiles only if at
    ''' least one unit was written, but the document is written either way.
    ''' </summary>
    Private Shared Function CreateXLIFFPAGE(ByRef TranslationConfig As Config.TranslationConfig, PagePath As String, ListLocalisableString As Generic.Dictionary(Of String, WebElement.DataType.LocalizableString), ListLocalisableStringInfo As Generic.Dictionary(Of String, String), PageSerial As String, TranslationSaveConfig As Config.TranslationSaveConfig) As Boolean
        Dim IsTranslate As Boolean

        Dim settings As XmlWriterSettings = New XmlWriterSettings()
        settings.Indent = True
        settings.Encoding = System.Text.Encoding.UTF8

        Dim FolderPath As String = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, TranslationConfig.Path, "/"c)
        ' The base name comes from GetFileOrFolderName(PagePath, False), with .xliff appended.
        Dim FilePath As String = zenleTro.Tools.Path.GetFileOrFolderName(PagePath, False) & ".xliff"
        Dim PageFilePath As String = Tools.Path.CombinePath(FolderPath, FilePath, "/"c)
        Dim i = 0
        ' Avoids overwriting an existing file. With the base name index, if index.xliff exists it
        ' tries index_0.xliff, then index_1.xliff, and so on until File.Exists reports No.
        While OEIO.File.Exists(PageFilePath, True, True) <> OESuccess.No
            FilePath = CStr(zenleTro.Tools.Path.GetFileOrFolderName(PagePath, False)) & "_" & i & ".xliff"
            PageFilePath = Tools.Path.CombinePath(FolderPath, FilePath, "/"c)
            i += 1
        End While

        ' The settings make the output indented and UTF-8 encoded.
        Using writer As XmlWriter = XmlWriter.Create(PageFilePath, settings)
            writer.WriteStartDocument()
            writer.WriteStartElement("xliff", "urn:oasis:names:tc:xliff:document:1.2")
            writer.WriteAttributeString("version", "1.2")
            writer.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            writer.WriteAttributeString("xsi", "schemaLocation", Nothing, "urn:oasis:names:tc:xliff:document:1.2 http://docs.oasis-open.org/xliff/v1.2/cs02/xliff-core-1.2-transitional.xsd")

            'File
            writer.WriteStartElement("file", Nothing)
            writer.WriteAttributeString("datatype", "html")
            writer.WriteAttributeString("source-language", TranslationConfig.LanguageSource.TrueCode)
            writer.WriteAttributeString("target-language", TranslationConfig.LanguageTarget.TrueCode)
            writer.WriteAttributeString("tool-id", "zenleTro")
            writer.WriteAttributeString("original", PagePath)

            'Header
            writer.WriteStartElement("header", Nothing)
            writer.WriteStartElement("skl", Nothing)
            writer.WriteStartElement("external-file", Nothing)
            writer.WriteAttributeString("href", PagePath)
            writer.WriteEndElement() ' external-file
            writer.WriteStartElement("reference", Nothing)
            writer.WriteString(TranslationConfig.ID)
            writer.WriteEndElement() ' reference
            writer.WriteEndElement() ' skl

            'Tool
            writer.WriteStartElement("tool", Nothing)
            writer.WriteAttributeString("tool-id", "zenleTro")
            writer.WriteAttributeString("tool-name", "zenleTro")
            writer.WriteAttributeString("tool-version", zenleTro.Tools.Various.FormatedOEVersion("."))
            writer.WriteEndElement() ' tool

            writer.WriteEndElement() ' header

            'Body
            writer.WriteStartElement("body", Nothing)
            For Each item In ListLocalisableString
                ' The text is read in the source language's TrueCode; a string with no text in
                ' that language is skipped.
                Dim Value As String = item.Value.GetValue(TranslationConfig.LanguageSource.TrueCode)
                If Not String.IsNullOrEmpty(Value) Then
                    If Not TranslationExist(TranslationConfig, TranslationSaveConfig, PageSerial, item.Key, item.Value) Then
                        IsTranslate = True
                    Else
                        Continue For
                    End If

                    writer.WriteStartElement("trans-unit", Nothing) 'Element  trans-unit
                    ' xml:space preserve tells consumers to keep the whitespace of the source
                    ' text.
                    writer.WriteAttributeString("xml", "space", Nothing, "preserve")
                    writer.WriteAttributeString("id", item.Key)
                    writer.WriteAttributeString("translate", "yes")

                    writer.WriteStartElement("source")
                    writer.WriteAttributeString("xml", "lang", Nothing, TranslationConfig.LanguageSource.TrueCode)
                    writer.WriteCData(Value)
                    writer.WriteEndElement() ' source


                    writer.WriteStartElement("target")
                    writer.WriteAttributeString("xml", "lang", Nothing, TranslationConfig.LanguageTarget.TrueCode)
                    writer.WriteEndElement() ' target
                    writer.WriteEndElement() ' trans-unit
                End If
            Next
            writer.WriteEndElement() ' body

            writer.WriteEndElement() ' File

            writer.WriteEndElement() ' xliff
            writer.WriteEndDocument()
            writer.Close()
        End Using
        If IsTranslate Then
            ' The key is the file name relative to the output folder. The value stays empty until
            ' ExportOETranslation replaces ListFiles.
            TranslationConfig.ListFiles.Add(FilePath, "")
        End If

        Return True
    End Function

    ''' <summary>
    ''' Only Light mode reuses earlier work: it returns True when the saved entry for this page
    ''' serial and key exists and its source-language text compares equal to the current value. In
    ''' any other mode the function ends without a Return and yields False, the Boolean default, so
    ''' every string is exported.
    ''' </summary>
    Private Shared Function TranslationExist(ByVal TranslationConfig As Config.TranslationConfig, ByVal TranslationSaveConfig As Config.TranslationSaveConfig, PageSerial As String, ElemKey As String, value As WebElement.DataType.LocalizableString) As Boolean
        If TranslationConfig.Mode = zenleTro.WebSite.Config.TranslationConfig.EnuTranslationMode.Light Then
            If TranslationSaveConfig.ListPage.ContainsKey(PageSerial) AndAlso TranslationSaveConfig.ListPage(PageSerial).ContainsKey(ElemKey) AndAlso String.Compare(TranslationSaveConfig.ListPage(PageSerial).Item(ElemKey).GetValue(TranslationConfig.LanguageSource.TrueCode), value.GetValue(TranslationConfig.LanguageSource.Code)) = 0 Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

End Class
End Namespace
