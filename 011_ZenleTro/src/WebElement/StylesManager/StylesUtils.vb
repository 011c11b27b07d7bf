' Manages style skin models: it saves an element's styles as a model file, imports, exports,
' deletes and edits model files, applies a model to the elements selected in the page editor, and
' renders a one-element preview page. Models are kept in the in-memory list
' Tools.Common.MemoryElements.CurrentStylesModels, and UpdateMemoryStylesModels keeps that list in
' step with the files written by WriteModelToFile and ImportModel. Editing actions work on
' BaseForm.CurrentFrmPageEdit and its current selection. They wrap each change in Before/After
' snapshots, push live updates to the editor, and then refresh the ribbon and styles panels
' through UILoadCurrentStyles. GetSelectedModel is the common entry point for actions on "the
' selected model", and it returns Nothing for mixed selections.
Imports System.IO
Imports System.Text
Imports System.Web
Imports System.Text.RegularExpressions
Imports zenleTro.Controls
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebSite
Imports zenleTro.WebSite.SiteMap
Imports DevExpress.Utils
Imports zenleTro.Tools
Imports zenleTro.Modules
Imports CefSharp.SchemeHandler
Imports zenleTro.Forms
Imports zenleTro.WebElement.LinksManager

Namespace WebElement.StylesManager
    ''' <summary>
    ''' All members are Shared, so the two fields below are process-wide state shared by every
    ''' caller.
    ''' </summary>
    Public NotInheritable Class StylesUtils

        ''' <summary>
        ''' Becomes True once ExternalOpenSkin has registered the loaded assemblies and hooked
        ''' AssemblyResolve, so that setup runs only on the first call.
        ''' </summary>
        Private Shared AssemblyConvert As Boolean
        Public Shared SelectedElementName As String = Nothing

#Region "Sub-fonctions"


        ''' <summary>
        ''' Outside production mode the model named "Default" is refused before anything is written.
        ''' An existing target file requires a Yes answer, and any other answer leaves disk and
        ''' memory unchanged.
        ''' </summary>
        Friend Shared Sub WriteModelToFile(ByVal stylesSkinModel As StylesSkinModel, ByVal filePath As String)
            If Not Tools.Common.ModeProd And stylesSkinModel.UniqueName.Equals("Default") Then
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0270, ModMsgBox.MsgBoxType.Err, "")
                Exit Sub
            Else
                If OEIO.File.Exists(filePath, True, True) = OESuccess.Yes Then
                    Dim message As String = My.Resources.Text.MsgBox._0271
                    ' The lookup is by element name and model name. The prompt text is then chosen
                    ' from the type of the model already in memory, Application or Site.
                    Dim mStylesSkinModel As StylesSkinModel = Tools.Common.MemoryElements.CurrentStylesModels.FindModel(stylesSkinModel.ElementUniqueName, stylesSkinModel.UniqueName, StylesSkinModel.MType.Site)
                    If mStylesSkinModel IsNot Nothing Then 'Le fichier est dans la mémoire de l'application
                        Select Case mStylesSkinModel.ModelType
                            Case StylesSkinModel.MType.Application
                                message = My.Resources.Text.MsgBox._0272
                            Case StylesSkinModel.MType.Site
                                message = My.Resources.Text.MsgBox._0183
                        End Select
                    End If
                    If ModMsgBox.OEMsgBox(message, ModMsgBox.MsgBoxType.Question_YesNo, "") <> ModMsgBox.MsgBoxReturn.Yes Then Exit Sub
                End If
            End If
            ' Memory is updated before serialization. UpdateMemoryStylesModels sets FilePath to
            ' filePath, and it only replaces an existing entry whose version is lower.
            stylesSkinModel.StoreFile()
            UpdateMemoryStylesModels(filePath, stylesSkinModel, False)
            ' Because of the check above, "Default" only gets here in production mode. With a
            ' debugger attached, only the copy in the project's ElementsLibrary\Skins\Default
            ' folder is written, not filePath.
            If String.Equals(stylesSkinModel.UniqueName, "Default") And Debugger.IsAttached Then
                Dim defaultPath As String = zenleTro.Tools.Path.CombinePath(zenleTro.Tools.Path.GetVSSProjectPath(), "ElementsLibrary\Skins\Default", "/"c)
                If OEIO.Directory.Exists(defaultPath, True, True) = OESuccess.Yes Then
                    Dim projFilePath = zenleTro.Tools.Path.CombinePath(defaultPath, OEIO.Path.GetFileName(filePath, True, True), "/"c)
                    Try
                        ' The old copy is deleted before serializing. Any failure in delete or
                        ' serialize is reported with a critical message and not rethrown.
                        If OEIO.File.Exists(projFilePath, True, True) = OESuccess.Yes Then OEIO.File.Delete(projFilePath, True, True)
                        Serialization.SerializeFile(stylesSkinModel, projFilePath)
                        ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0186 & " " & vbCrLf & defaultPath, ModMsgBox.MsgBoxType.Info, "")
                    Catch ex As Exception
                        ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0187, ModMsgBox.MsgBoxType.Critique, "")
                    End Try
                End If
            Else
                Serialization.SerializeFile(stylesSkinModel, filePath)
            End If
        End Sub


        'Sauvegarde du modèle courant (VERIFIE)
        Private Shared Function CaptureElementModelToFile(ByVal element As ElementBase, ByVal updateCurrent As Boolean) As String
            ' updateCurrent = TRUE : Met à jour le model en cours, sauvegarde à son chemin d'origine
            Dim stylesSkin As StylesSkin = element.StylesSkin
            ' A fresh Site model is built from the element's current styles. filePath starts as
            ' the path of the skin's current model and is kept only when updateCurrent is True.
            Dim model As StylesSkinModel = stylesSkin.CreateModel(StylesSkinModel.MType.Site)
            Dim filePath As String = element.StylesSkin.StylesSkinModel.FilePath
            If updateCurrent Then
                model.FullName = stylesSkin.StylesSkinModel.FullName
                model.UniqueName = stylesSkin.StylesSkinModel.UniqueName
                model.ModelType = stylesSkin.StylesSkinModel.ModelType
                model.Description = stylesSkin.StylesSkinModel.Description
                ' The version is bumped, for example 3 becomes 4. UpdateMemoryStylesModels
                ' replaces the in-memory entry only for a strictly higher version, so without the
                ' bump an update would not reach memory.
                model.Version = stylesSkin.StylesSkinModel.Version + 1
                model.SharedCommon = stylesSkin.StylesSkinModel.SharedCommon
            End If
            'Fenêtre d'edition/enregistrement du model
            Dim frmModelNew As New FrmNewModel(model, element)
            ' A cancelled dialog returns Nothing, and CreateElementModel treats that as "do not
            ' apply".
            If frmModelNew.ShowDialog <> DialogResult.OK Then Return Nothing
            If Not updateCurrent Then 'enregistrement à un nouvel emplacement
                ' The name comes from model fields that FrmNewModel may have changed. For example,
                ' element "Menu" with model "Blue" gives "Menu_Blue.OESkin".
                Dim fileName As String = model.ElementUniqueName & "_" & model.UniqueName & ".OESkin"
                ' The folder depends on the model type picked in the dialog. Application models go
                ' to the user skins library and Site models to the site's Templates\Controls; any
                ' other type aborts with Nothing.
                Select Case model.ModelType
                    Case StylesSkinModel.MType.Application
                        filePath = zenleTro.Tools.Path.CombinePath(Utils.ElementsPath(), "Skins\User", "/"c)
                    Case StylesSkinModel.MType.Site
                        filePath = zenleTro.Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, "Templates\Controls", "/"c)
                    Case Else
                        Return Nothing
                End Select
                If OEIO.Directory.Exists(filePath, True, True) <> OESuccess.Yes Then OEIO.Directory.CreateDirectory(filePath, True, True)
                filePath = zenleTro.Tools.Path.CombinePath(filePath, fileName, "/"c)
            End If

            'Save
            Dim parentModel = Tools.Common.MemoryElements.CurrentStylesModels.FindModel(stylesSkin.ElementUniqueName, stylesSkin.ParentModelName, StylesSkinModel.MType.Site)
            ' In production mode, saving "Default" merges the parent only if the user agrees.
            ' Every other case merges whenever a parent exists.
            If Tools.Common.ModeProd And String.Equals(model.UniqueName, "Default") Then
                If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0185, ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                    If parentModel IsNot Nothing Then model = zenleTro.WebElement.StylesManager.StylesMerge.MergeSkin(model, parentModel)
                End If
            Else
                If parentModel IsNot Nothing Then model = zenleTro.WebElement.StylesManager.StylesMerge.MergeSkin(model, parentModel)
            End If

            WriteModelToFile(model, filePath)
            ' The unique name is returned whatever WriteModelToFile did, including when it refused
            ' "Default" or the overwrite was declined.
            Return model.UniqueName
        End Function

        ''' <summary>
        ''' Every call writes to the same TempPage.htm under LocalRootPath and returns that path, so
        ''' each preview overwrites the previous one. The page uses the element's culture and the
        ''' requested media key.
        ''' </summary>
        Friend Shared Function WriteTempPageWithElement(element As WebElement.Elements.ElementBase, bgColor As Color, Optional withStylesSkinsModel As Boolean = False, Optional mediaKey As String = "DEFAULT") As String
            Dim tempPage As New Page
            Dim tempPageFilePath = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, "TempPage.htm", "/"c)
            tempPage.Initialize("TempPage.dat", New LinksPage("TempPage.dat", tempPage.Serial), Nothing)
            tempPage.Culture = element.Page.Culture
            tempPage.MediaKey = mediaKey

            ' For the page body itself only its skin is cloned. Any other element is cloned and
            ' placed alone in the XBody "Content" template.
            If element.IsXBody Then
                tempPage.XBody.StylesSkin = Serialization.Clone(element.StylesSkin)
            Else
                Dim clonedElement = Serialization.Clone(element)
                ' The clone's templates are emptied so the preview shows the element without its
                ' child elements.
                For Each tpl In clonedElement.Templates.Templates.Values
                    tpl.Elements.Clear()
                Next
                clonedElement.ParentID = "XBody"
                clonedElement.TemplateName = "Content"
                tempPage.AddElement(clonedElement, New ElementMap(), -1, -1, -1, 0, 0, True)

                'PAGE Background
                clonedElement.PositionType = CssEnum.PositionMode.relative
                ' Offsets are cleared and the element made inline-block so it can be centered in
                ' the page instead of keeping its original placement.
                Dim currentDivStyles = clonedElement.StylesSkin.BaseDiv.BaseStylesDefault
                currentDivStyles.Display = CssEnum.Display.inline_block
                currentDivStyles.Top.SetCss("")
                currentDivStyles.Left.SetCss("")
                currentDivStyles.Right.SetCss("")
                currentDivStyles.Bottom.SetCss("")
                ' Correction vertical-align pour  IE < 8
                Dim ieVerticalAlign = New StringBuilder()
                ' The conditional comment targets IE below 8, where the table-cell centering below
                ' is not applied. A CSS expression computes margin-top as half the free height,
                ' for example (400 - 100) / 2 = 150px.
                ieVerticalAlign.AppendLine("<!--[if lt IE 8]>")
                ieVerticalAlign.AppendLine("<style>")
                ieVerticalAlign.AppendLine("#" & clonedElement.ID & " { ")
                ieVerticalAlign.AppendLine("margin-top: expression(this.offsetHeight < this.parentNode.offsetHeight ? ")
                ieVerticalAlign.AppendLine("parseInt((this.parentNode.offsetHeight - this.offsetHeight) / 2) + ""px"" : ""0"");")
                ieVerticalAlign.AppendLine("}")
                ieVerticalAlign.AppendLine("</style>")
                ieVerticalAlign.AppendLine("<![endif]-->")
                Dim scriptIE7VerticalCenter = New WebElement.Common.ScriptBlock("IE7VerticalCenter", WebElement.Common.EnuScriptType.links, WebElement.Common.EnuScriptPosition.head)
                scriptIE7VerticalCenter.Code.SetValue(ieVerticalAlign.ToString(), Nothing)
                tempPage.ScriptManager.AddScriptBlock(Nothing, scriptIE7VerticalCenter, WebElement.Common.EnuScriptWeight.None)
                ' Forcer le height du body
                Dim scriptHeight = New WebElement.Common.ScriptBlock("BodyHeight", WebElement.Common.EnuScriptType.styles, WebElement.Common.EnuScriptPosition.head)
                ' html gets height 100% so the 100% heights set on the page zones below have a
                ' definite reference.
                scriptHeight.Code.SetValue("html {height:100%} #" & clonedElement.ID & " {position:relative;}", Nothing)
                tempPage.ScriptManager.AddScriptBlock(Nothing, scriptHeight, WebElement.Common.EnuScriptWeight.None)

                'PAGE DivContent
                Dim randomDivContent = tempPage.XBody.StylesSkin.GetZone("DivContent").BaseStylesDefault
                randomDivContent.TextAlign = CssEnum.TextAlign.center
                randomDivContent.Width.SetCss("100%")
                randomDivContent.Height.SetCss("100%")
                randomDivContent.Display = CssEnum.Display.table

                'LAYER(0) BODY CONTENT
                ' PAGE Body
                Dim randomDivBody = tempPage.XBody.StylesSkin.GetZone("Body").BaseStylesDefault
                randomDivBody.Width.Auto = True
                randomDivBody.Height.SetCss("100%")

                ' PAGE XBODY Content
                Dim randomDivXBodyContent = tempPage.XBody.StylesSkin.GetZone("XBodyContent").BaseStylesDefault
                randomDivXBodyContent.Width.Auto = True
                randomDivXBodyContent.Height.SetCss("100%")
                randomDivXBodyContent.Display = CssEnum.Display.table_cell
                randomDivXBodyContent.VerticalAlign = CssEnum.VerticalAlign.middle

                ' PAGE XBODY Footer
                tempPage.XBody.StylesSkin.GetZone("XBodyFooter").BaseStylesDefault.Display = CssEnum.Display.none

                ' PAGE XBODY div
                Dim randomXBodyDivEdit = tempPage.XBody.StylesSkin.BaseDiv.BaseStylesDefault
                randomXBodyDivEdit.PositionType = CssEnum.PositionMode.relative

                randomXBodyDivEdit.Margin.SetCss("0px")
                ' bgColor is applied only on this non-XBody path. An XBody preview keeps the
                ' background from its cloned skin.
                randomXBodyDivEdit.Background.Color.Color = bgColor
                randomXBodyDivEdit.Width.Auto = True
                randomXBodyDivEdit.Height.SetCss("100%")
            End If
            ' InternalAll writes all CSS inline, including shared model styles, while
            ' InternalElements writes only the element CSS.
            If withStylesSkinsModel Then ' Export avec les CSS globaux uniquement (style utilisé dans le GRID)
                tempPage.RenderToFile(tempPageFilePath, Page.EnuTypeRenderMode.Export, Page.EnuIncludeCssType.InternalAll, 1)
            Else
                tempPage.RenderToFile(tempPageFilePath, Page.EnuTypeRenderMode.Export, Page.EnuIncludeCssType.InternalElements, 1)
            End If
            ' The page is disposed once the file is written; only the path is returned.
            tempPage.Dispose()
            Return tempPageFilePath
        End Function

        'importe un fichier skin 
        Public Shared Function ExternalOpenSkin(ByVal skinFilePath As String) As StylesSkinModel
            ' A null or empty path returns Nothing without touching the assembly setup.
            If String.IsNullOrEmpty(skinFilePath) Then Return Nothing
            If Not AssemblyConvert Then
                For Each mAsm In AppDomain.CurrentDomain.GetAssemblies()
                    ' The key is the part of FullName before the first comma. For example,
                    ' "System.Drawing, Version=..." becomes "System.Drawing".
                    Tools.Asm.AppCurrentShortAssemblies.Add(mAsm.FullName.Split(","c)(0), mAsm)
                Next
                ' This is done once per process, before the first deserialization, and
                ' AssemblyConvert stops a second registration of the handler.
                AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf My.Application.MyResolveEventHandler
                AssemblyConvert = True
            End If

            Dim mModel As StylesSkinModel
            Dim obj As Object = Serialization.InternalDeserializeFile(skinFilePath, Serialization.EnuFileType.StylesSkinModel)
            ' A Nothing result from the deserializer gives Nothing, while an object of another
            ' type makes CType throw InvalidCastException.
            If obj Is Nothing Then Return Nothing
            mModel = CType(obj, StylesSkinModel)
            Return mModel
        End Function


        'equivalent de WriteModelToFile
        Public Shared Function ExternalSavesSkinModel(ByVal model As StylesSkinModel, ByVal modelPath As String) As Boolean
            ' Unlike WriteModelToFile there are no prompts and no update of the in-memory list.
            ' The result is always True, and serialization exceptions propagate to the caller.
            model.StoreFile()
            Serialization.InternalSerializeFile(model, modelPath, False)
            Return True
        End Function


#End Region

#Region "Evennements"


        Friend Shared Sub UploadModelToServer()
            Try
                ' The model comes from GetSelectedModel, so it depends on every selected element
                ' sharing one model.
                Dim path As String = GetSelectedModel.FilePath
                If String.IsNullOrEmpty(path) Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0199, ModMsgBox.MsgBoxType.Info, My.Resources.Text.MsgBox._0198)
                    Return
                End If
                Dim client As New System.Net.WebClient
                Dim result As Byte() = client.UploadFile("http://library.skinshare.example/Logiciel/Skins/receiptSkins.aspx", path)
                ' The server reply is read as ASCII, and the text before the first carriage return
                ' is taken as the skin name assigned remotely.
                Dim resultstring As String = System.Text.Encoding.ASCII.GetString(result)
                Dim remoteSkinName As String = resultstring.Split(vbCr)(0)
                ' A reply starting with "ERROR" means the upload was rejected, and no page is
                ' opened.
                If remoteSkinName.StartsWith("ERROR") Then
                    ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0200, ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0201)
                    Return
                End If
                ' On success a page view opens as an MDI child of the main form, with the remote
                ' name in the SkinName query parameter.
                Dim FrmPageView As New zenleTro.Forms.FrmPageView("http://library.skinshare.example/Logiciel/Skins/AddSkins.aspx?" & String.Format("SkinName={0}", remoteSkinName), Nothing, False, False)
                FrmPageView.MdiParent = BaseForm.CurrentFrmMain
                FrmPageView.Show()
            Catch ex As System.Net.WebException
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0262, ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0263)
                OEBug.Capture(ex, False, True, "tentative d'envoi de skin à la base")
            End Try
        End Sub

        'Importer un ou plusieurs modèles OESkin
        Friend Overloads Shared Sub ImportModel()
            ' Several files can be picked at once. The per-file results are not inspected here,
            ' and the library view is reloaded after any OK.
            Dim ofd = New OpenFileDialog()
            ofd.Filter = My.Resources.Text.Other._0053 & "|*.OESkin"
            ofd.Multiselect = True
            ofd.RestoreDirectory = True
            If ofd.ShowDialog() = DialogResult.OK Then
                ImportModel(ofd.FileNames, True)
                UIReloadBiblioModels()
            End If
        End Sub

        Friend Overloads Shared Function ImportModel(ByVal filePath As String, Optional ByVal confirmOverride As Boolean = True) As Dictionary(Of String, OESuccess)
            ' Wraps the single path in an array so both overloads share the same import logic and
            ' result format.
            Return ImportModel(New String() {filePath}, confirmOverride)
        End Function

        ''' <summary>
        ''' Each input path maps to Yes (imported), No (unreadable or rejected) or NoProcess
        ''' (skipped). Passing the same path twice makes Dictionary.Add throw ArgumentException.
        ''' </summary>
        Friend Overloads Shared Function ImportModel(ByVal filePath As String(), Optional ByVal confirmOverride As Boolean = True) As Dictionary(Of String, OESuccess)
            Dim mDict As New Dictionary(Of String, OESuccess)
            For Each fileName In filePath
                Dim pStylesSkinModel = CType(Serialization.DeserializeFile(fileName, Serialization.EnuFileType.StylesSkinModel, Nothing), StylesSkinModel)
                If pStylesSkinModel IsNot Nothing Then
                    ' Imported models always become Site models and lose any temporary flag,
                    ' whatever the file held.
                    pStylesSkinModel.ModelType = StylesSkinModel.MType.Site
                    pStylesSkinModel.IsTemporary = False
                    Dim saveFolder = Tools.Path.CombinePath(Tools.Common.GlobalConfiguration.LocalRootPath, "Templates\Controls", "/"c)
                    ' The target name is built from values read from the file, so it can contain
                    ' path segments. This is why it is checked against the folder next.
                    Dim pFileName = pStylesSkinModel.ElementUniqueName & "_" & pStylesSkinModel.UniqueName & ".OESkin"
                    Dim savePath = Tools.Path.CombinePath(saveFolder, pFileName, "/"c)
                    If Not IsPathInsideFolder(saveFolder, savePath) Then
                        ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0189, fileName), ModMsgBox.MsgBoxType.Critique, "")
                        mDict.Add(fileName, OESuccess.No)
                        Continue For
                    End If
                    ' The check ignores case and slash direction. Importing a file that already
                    ' sits at its own target path is reported as NoProcess and not rewritten.
                    If String.Equals(Tools.Path.SlashConverter(fileName.ToLower, "\"c), Tools.Path.SlashConverter(savePath.ToLower, "\"c)) Then
                        mDict.Add(fileName, OESuccess.NoProcess)
                        Continue For
                    Else
                        If OEIO.File.Exists(savePath, True, True) = OESuccess.Yes Then
                            ' With confirmOverride False an existing file is deleted without
                            ' asking. With it True, any answer other than Yes skips the file.
                            If confirmOverride AndAlso ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0188, pStylesSkinModel.FullName), ModMsgBox.MsgBoxType.Question_YesNo, "") <> ModMsgBox.MsgBoxReturn.Yes Then
                                mDict.Add(fileName, OESuccess.NoProcess)
                                Continue For
                            Else
                                OEIO.File.Delete(savePath, True, True)
                            End If
                        End If
                        pStylesSkinModel.FilePath = savePath

                        Serialization.SerializeFile(pStylesSkinModel, savePath)
                        ' The in-memory list only takes the imported model if its version is
                        ' higher than an entry with the same element and model name.
                        UpdateMemoryStylesModels(savePath, pStylesSkinModel, False)
                        mDict.Add(fileName, OESuccess.Yes)
                    End If
                Else
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0189, fileName), ModMsgBox.MsgBoxType.Critique, "")
                    mDict.Add(fileName, OESuccess.No)
                End If
            Next

            Return mDict
        End Function

        ''' <summary>
        ''' Returns True only when candidate resolves to a path strictly below folder.
        ''' </summary>
        Private Shared Function IsPathInsideFolder(ByVal folder As String, ByVal candidate As String) As Boolean
            Try
                ' The trailing separator stops a sibling such as "Controls2" from matching root
                ' "Controls". For example, root "C:\R\Controls\" accepts
                ' "C:\R\Controls\A_B.OESkin".
                Dim root As String = System.IO.Path.GetFullPath(folder).TrimEnd("\"c, "/"c) & System.IO.Path.DirectorySeparatorChar
                Dim full As String = System.IO.Path.GetFullPath(candidate)
                ' The length test rejects the folder itself. Any exception from GetFullPath, such
                ' as invalid characters, gives False below.
                Return full.StartsWith(root, StringComparison.OrdinalIgnoreCase) AndAlso full.Length > root.Length
            Catch ex As Exception
                Return False
            End Try
        End Function

        'Supprimer un modèle
        Friend Shared Sub DeleteSkin(ByVal stylesSkinModel As StylesSkinModel)
            Dim strQuestion As String = My.Resources.Text.Question._0037
            ' The model named "Default" can never be deleted, because it is the fallback parent
            ' for elements below.
            If String.Equals(stylesSkinModel.UniqueName, "Default") Then
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0100, ModMsgBox.MsgBoxType.Critique, "")
            Else
                If ModMsgBox.OEMsgBox(String.Format(strQuestion, stylesSkinModel.FullName), ModMsgBox.MsgBoxType.Question_YesNo, "") = ModMsgBox.MsgBoxReturn.Yes Then
                    ' The model leaves memory before its file is deleted, and nothing is changed
                    ' if the question is not answered Yes.
                    Tools.Common.MemoryElements.CurrentStylesModels.Models.Remove(stylesSkinModel)
                    If OEIO.File.Exists(stylesSkinModel.FilePath, True, True) = OESuccess.Yes Then OEIO.File.Delete(stylesSkinModel.FilePath, True, True)
                    For Each frmPage In Tools.Frm.GetAllOpenPageEdit
                        For Each element In frmPage.PageConnection.Page.GetElementsCache(False)
                            ' Matching is by model name only. Elements in open editors whose
                            ' parent has that name fall back to "Default", and their browser class
                            ' is swapped so the page updates without a reload.
                            If element.StylesSkin.ParentModelName.Equals(stylesSkinModel.UniqueName) Then
                                Dim oldClassName = element.GetSkinClass
                                element.StylesSkin.ParentModelName = "Default"
                                frmPage.ToJS.ReplaceClass(element.ID, oldClassName, element.GetSkinClass, "BaseDiv")
                            End If
                        Next
                    Next
                    UIReloadBiblioModels()
                End If
            End If
        End Sub
        'Editer un model
        Friend Shared Sub EditModel(ByVal stylesSkinModel As StylesSkinModel, Optional ByVal autoSelectCss As AutoSelectCss = Nothing)
            ' Nothing or temporary models are ignored, and the file must exist on disk before the
            ' editor form opens.
            If stylesSkinModel Is Nothing OrElse stylesSkinModel.IsTemporary Then Exit Sub
            If OEIO.File.Exists(stylesSkinModel.FilePath, True, True) = OESuccess.Yes Then
                Dim frmUpdateSkin As New FrmUpdateSkin
                If frmUpdateSkin.OpenFile(stylesSkinModel.FilePath, autoSelectCss) Then
                    Dim rep = frmUpdateSkin.ShowDialog
                    If rep = DialogResult.OK Then
                        UIReloadBiblioModels()
                        UpdatePagesAfterUpdateModel(frmUpdateSkin.StylesSkinModel)
                    End If
                End If
                ' The form is disposed in every case, including when OpenFile fails or the dialog
                ' is cancelled.
                frmUpdateSkin.Dispose()
            End If
        End Sub

        Private Shared Sub UpdatePagesAfterUpdateModel(ByVal stylesSkinModel As StylesSkinModel)
            ' Runs the page refresh behind a wait dialog, because it can open and rewrite many
            ' pages.
            Tools.Frm.Wait.RunAction(AddressOf _UpdatePagesAfterUpdateModel, New Wait.ActionArg(Of StylesSkinModel)(stylesSkinModel), My.Resources.Text.Wait._0209, "", Wait.WaitIconType.Loading)
        End Sub

        Private Shared Sub _UpdatePagesAfterUpdateModel(ByVal actionArg As Wait.ActionArg(Of StylesSkinModel))
            Dim stylesSkinModel = actionArg.Argument1
            If BaseForm.CurrentFrmPageEdit IsNot Nothing Then BaseForm.CurrentFrmPageEdit.PageUpdated = True
            For Each pageEditor In Tools.Frm.GetAllOpenPageEdit
                ' Open editors are reloaded when their page uses the model name.
                If pageEditor.PageConnection.Page.UsesStylesSkinModel(stylesSkinModel.UniqueName, True) Then pageEditor.ReloadCurrentEditor()
            Next
            Dim mapConn As New LinksMapConnection(False)
            For Each linksPage In mapConn.LinksMap.LinksPagesValues
                For Each usedModel In linksPage.StylesSkinModelsCache
                    ' Cache entries have the form "Element|Model", for example "Menu|Blue". Each
                    ' matching page is opened, its external files are rewritten, and an update
                    ' file is created; Exit For stops after the first match for that page.
                    If usedModel.Equals(stylesSkinModel.ElementUniqueName & "|" & stylesSkinModel.UniqueName) Then
                        Tools.Frm.Wait.SetText2(linksPage.DataPagePath, True)
                        Dim outofPage As PageConn = Tools.Common.GlobalConfiguration.WorkingSystem.PageOpen(linksPage.DataPagePath)
                        outofPage.Page.WriteExternalFiles(Nothing)
                        outofPage.Dispose()
                        Tools.File.CreateUpdateFile(linksPage.DataPagePath)
                        Exit For
                    End If
                Next
            Next
        End Sub

        'Activer une zone de Style selectionnée
        Friend Shared Sub ActivateStylesZone(ByVal zoneName As String, Optional ByVal withUI As Boolean = True)
            ' The state button is re-enabled on every call and disabled only for the page body's
            ' "Body" zone. This needs a non-empty selection, and it happens even when the zone is
            ' unchanged.
            BaseForm.CurrentFrmMain.BBIElementZonesStylesState.Enabled = True
            If BaseForm.CurrentFrmPageEdit.Selected.Elements(0).IsXBody And zoneName.Equals("Body") Then
                BaseForm.CurrentFrmMain.BBIElementZonesStylesState.Enabled = False
            End If
            ' Nothing more happens if the zone is already active, so the styles UI, the browser
            ' selection and the element map are not refreshed.
            If BaseForm.CurrentFrmPageEdit.Selected.ZoneName = zoneName Then Exit Sub
            BaseForm.CurrentFrmPageEdit.Selected.ZoneName = zoneName
            If withUI Then UILoadCurrentStyles()
            BaseForm.CurrentFrmPageEdit.ToJS.ActiveSelected(zoneName, "")
            ' The element map focuses the zone only for a single selection.
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
                Dim largeElementMap As New ElementMap(BaseForm.CurrentFrmPageEdit.Selected.Elements(0), Nothing, BaseForm.CurrentFrmPageEdit.Selected.ZoneName, Nothing)
                Dim listElementMap As New List(Of ElementMap)
                listElementMap.Add(largeElementMap)
                BaseForm.CurrentFrmPageEdit.ControlElementMap.RunElementMap(CtlElementMap.EnuElementMapAction.Selection, listElementMap)
            End If
        End Sub

        'Activer un etat Zone de Style selectionné
        Friend Shared Sub ActivateStylesZoneState(ByVal styleState As WebElement.StylesManager.StylesZone.EnuStyleState, Optional ByVal withUI As Boolean = True)
            ' Returns early when the state is unchanged. Otherwise it refreshes the UI and, for a
            ' single selection, focuses the element map on zone and state together.
            If BaseForm.CurrentFrmPageEdit.Selected.StyleState = styleState Then Exit Sub
            BaseForm.CurrentFrmPageEdit.Selected.StyleState = styleState
            If withUI Then UILoadCurrentStyles()
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
                Dim largeElementMap As New ElementMap(BaseForm.CurrentFrmPageEdit.Selected.Elements(0), Nothing, BaseForm.CurrentFrmPageEdit.Selected.ZoneName, BaseForm.CurrentFrmPageEdit.Selected.StyleState)
                Dim listElementMap As New List(Of ElementMap)
                listElementMap.Add(largeElementMap)
                BaseForm.CurrentFrmPageEdit.ControlElementMap.RunElementMap(CtlElementMap.EnuElementMapAction.Selection, listElementMap)
            End If
        End Sub

        Friend Shared Sub ActivateStylesMediaQuery(ByVal key As String, Optional ByVal withUI As Boolean = True)
            ' Changes only the editor's media key and the style panels; the browser and the
            ' element map are not touched here.
            If BaseForm.CurrentFrmPageEdit.MediaKey = key Then Exit Sub
            BaseForm.CurrentFrmPageEdit.MediaKey = key
            If withUI Then UILoadCurrentStyles()
        End Sub


        Friend Shared Sub ActivateAll(ByVal autoSelectCss As WebElement.StylesManager.AutoSelectCss)
            ' Each step is called with withUI False so the panels reload only once, at the end,
            ' even when several settings change.
            ActivateStylesMediaQuery(autoSelectCss.MediaKey, False)
            ActivateStylesZone(autoSelectCss.ZoneName, False)
            ActivateStylesZoneState(autoSelectCss.StyleState, False)
            UILoadCurrentStyles()
        End Sub

        'Supprimer le style "border" de tous les objets sélectionnés
        Friend Shared Sub DeleteCadre()
            ' The Before and After snapshots bracket the changes as one undo step for the selected
            ' styles.
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(Enu.EnuSnapShootType.Before)
            For Each Element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                ' Only the DEFAULT state of the eight frame zones is cleared, plus the base div padding.
                Element.StylesSkin.GetZone(StylesSkinBase.EnuBaseZoneName.DivLeft1).ClearAllStyles("DEFAULT")
                Element.StylesSkin.GetZone(StylesSkinBase.EnuBaseZoneName.DivLeft2).ClearAllStyles("DEFAULT")
                Element.StylesSkin.GetZone(StylesSkinBase.EnuBaseZoneName.DivLeft3).ClearAllStyles("DEFAULT")
                Element.StylesSkin.GetZone(StylesSkinBase.EnuBaseZoneName.DivLeft4).ClearAllStyles("DEFAULT")
                Element.StylesSkin.GetZone(StylesSkinBase.EnuBaseZoneName.DivRight1).ClearAllStyles("DEFAULT")
                Element.StylesSkin.GetZone(StylesSkinBase.EnuBaseZoneName.DivRight2).ClearAllStyles("DEFAULT")
                Element.StylesSkin.GetZone(StylesSkinBase.EnuBaseZoneName.DivRight3).ClearAllStyles("DEFAULT")
                Element.StylesSkin.GetZone(StylesSkinBase.EnuBaseZoneName.DivRight4).ClearAllStyles("DEFAULT")
                ' Padding of the base div is cleared together with the frame zones.
                Element.StylesSkin.BaseDiv.BaseStylesDefault.Padding.SetCss(String.Empty)
            Next
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(Enu.EnuSnapShootType.After)
            BaseForm.CurrentFrmPageEdit.LiveUpdateAllStylesSelected()
        End Sub

        'Suppression du modèle sélectioné
        Friend Shared Sub DeleteSelectedSkin()
            ' Nothing is done when the selection mixes elements or models, because
            ' GetSelectedModel then returns Nothing.
            Dim selectedModel As StylesSkinModel = GetSelectedModel()
            If selectedModel IsNot Nothing Then DeleteSkin(selectedModel)

        End Sub

        'sauvegarde des styles dans un fichier
        Friend Shared Sub CreateElementModel(ByVal updateCurrent As Boolean)
            ' The model is captured from the first selected element only, and the resulting name
            ' is then applied to the whole selection.
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count < 1 Then Exit Sub 'Doit selectioner au moins 1 object
            Dim modelName As String = CaptureElementModelToFile(BaseForm.CurrentFrmPageEdit.Selected.Elements(0), updateCurrent) ' Sauvegarde du model
            If modelName Is Nothing Then Exit Sub
            ApplyModel(BaseForm.CurrentFrmPageEdit.Selected.Elements, modelName) ' Appliquer le skin pour les autres nouvelles créations
        End Sub

        'Editer un fichier
        Friend Shared Sub EditSelectedModel()
            EditModel(GetSelectedModel, Nothing)
        End Sub
        'Lier un Style model à un element
        Friend Shared Sub ApplyModel(ByVal elements As List(Of WebElement.Elements.ElementBase), ByVal modelName As String)
            ' Nothing happens for an empty list or an empty model name.
            If elements.Count = 0 Or String.IsNullOrEmpty(modelName) Then Exit Sub
            ' The page body alone reloads the whole editor instead of swapping classes, and it is
            ' recorded as a page-level snapshot.
            If elements.Count = 1 AndAlso BaseForm.CurrentFrmPageEdit.Selected.Elements(0).IsXBody Then
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(Enu.EnuSnapShootType.Before)
                BaseForm.CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.ResetZones()
                BaseForm.CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.ParentModelName = modelName
                BaseForm.CurrentFrmPageEdit.ReloadCurrentEditor()
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(Enu.EnuSnapShootType.After)
            Else
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootElements(elements, Enu.EnuSnapShootType.Before, True)
                For Each mElement In elements
                    ' Zone overrides are cleared so the elements show the model's styles and not
                    ' their own.
                    mElement.StylesSkin.ResetZones()
                Next
                ' The model is looked up with the element name of the first element. If it is not
                ' found the method stops after the zones were reset.
                Dim mModel = Tools.Common.MemoryElements.CurrentStylesModels.FindModel(elements(0).UniqueName, modelName, StylesSkinModel.MType.Site)
                If mModel Is Nothing Then Exit Sub
                ' The class swap loops over the editor's current selection, not over the elements
                ' argument; callers in this file pass that selection.
                For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    Dim oldClassName = element.GetSkinClass
                    element.StylesSkin.ParentModelName = modelName
                    BaseForm.CurrentFrmPageEdit.ToJS.ReplaceClass(element.ID, oldClassName, element.GetSkinClass, "BaseDiv")
                Next

                ' The model's styles are pushed to the browser first, then the elements' own
                ' styles.
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSkin(mModel)
                BaseForm.CurrentFrmPageEdit.LiveUpdateStyles(elements)
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootElements(elements, Enu.EnuSnapShootType.After, True)
            End If
            UILoadCurrentStyles()
        End Sub
        'Supprimer les styles de la zone de style courante
        Friend Shared Sub ResetSelectedStylesZone()
            ' Despite the name, ResetZones clears all zones of each selected element, not only the
            ' active one. It runs only after a Yes answer.
            If ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0268, ModMsgBox.MsgBoxType.Question_YesNo, My.Resources.Text.MsgBox._0269) <> ModMsgBox.MsgBoxReturn.Yes Then Exit Sub
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(Enu.EnuSnapShootType.Before)
            For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                element.StylesSkin.ResetZones()
            Next
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(Enu.EnuSnapShootType.After)
            BaseForm.CurrentFrmPageEdit.LiveUpdateAllStylesSelected()
        End Sub

        Friend Shared Sub SaveModelToFile()
            Dim model As StylesSkinModel = GetSelectedModel()
            If model Is Nothing Then Exit Sub
            ' The default name follows the same "Element_Model.OESkin" pattern used when saving
            ' and importing.
            Dim fileName As String = model.ElementUniqueName & "_" & model.UniqueName & ".OESkin"
            Dim sfd = New SaveFileDialog()
            sfd.CreatePrompt = True
            sfd.FileName = fileName
            sfd.DefaultExt = ".OESkin"
            sfd.OverwritePrompt = True
            ' CreatePrompt ends up False, so only the overwrite prompt can appear.
            sfd.CreatePrompt = False
            sfd.Filter = "All files|*.*"
            If sfd.ShowDialog() = DialogResult.OK Then
                ' The model's existing file is copied byte for byte; the model is not serialized
                ' again here.
                OEIO.File.Copy(model.FilePath, sfd.FileName, False, True, True)
            End If
        End Sub

        'Ouvre la fenetre d'edition utilisant une iframe
        Friend Shared Sub OpenCadreEdit()
            ' Needs an open page editor with at least one selected element.
            If BaseForm.CurrentFrmPageEdit Is Nothing OrElse BaseForm.CurrentFrmPageEdit.Selected.Elements.Count <= 0 Then Exit Sub
            Dim frmSkinEdit As New WebElement.Editors.Form.FrmSkinEditFrame(BaseForm.CurrentFrmPageEdit)
            frmSkinEdit.ShowDialog()
        End Sub

#End Region

#Region "Fonctions de Transfert d'informations"

        Private Shared Sub UILoadCurrentStyles()
            ' The ribbon style and media selectors are refreshed only when the editor is not in
            ' media-edit mode; the styles control is always refreshed.
            If Not BaseForm.CurrentFrmPageEdit.UpdateMediaEdit Then
                zenleTro.Forms.RibbonCore.RPStyles.All.StartSelect()
                zenleTro.Forms.RibbonCore.RPPage.PMMediaQueries.StartSelect()
            End If
            BaseForm.CurrentFrmMain.CtlStyles.StartSelect()
        End Sub

        Private Shared Sub UIReloadBiblioModels()
            BaseForm.CurrentFrmMain.CtlStyles.CtlStylesSkins.ReloadSkin()
        End Sub

        'Renvoi le modèle sélectionné pour un seul element
        Friend Shared Function GetSelectedModel() As StylesSkinModel
            'Obtient le skin uniquement si tous les éléments sélectionnés possèdent le même skin
            If BaseForm.CurrentFrmPageEdit Is Nothing OrElse BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 0 Then Return Nothing
            ' The first element's model is the candidate. For example, two "Menu" elements whose
            ' parent is "Blue" return Blue's model, while adding a "Menu" with parent "Default"
            ' returns Nothing.
            Dim mlElement As ElementBase = BaseForm.CurrentFrmPageEdit.Selected.Elements(0)
            Dim currentModel = mlElement.StylesSkin.StylesSkinModel
            For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                If Not mlElement.UniqueName.Equals(element.UniqueName) Or Not String.Equals(element.StylesSkin.ParentModelName, currentModel.UniqueName) Then Return Nothing
            Next
            Return currentModel
        End Function

        ''' <summary>
        ''' Existing entries are matched by element name and model name as Site models.
        ''' </summary>
        Friend Shared Sub UpdateMemoryStylesModels(ByVal filePath As String, ByVal stylesSkinModel As StylesSkinModel, ByVal isTemporary As Boolean)
            Dim oldModel = Tools.Common.MemoryElements.CurrentStylesModels.FindModel(stylesSkinModel.ElementUniqueName, stylesSkinModel.UniqueName, StylesSkinModel.MType.Site)
            If oldModel IsNot Nothing Then
                ' The existing entry's temporary flag is updated even when it is kept.
                oldModel.IsTemporary = isTemporary
                ' Replacement needs a strictly higher version. For example, memory version 2 and
                ' incoming 3 replaces it, while incoming 2 returns and leaves the incoming model's
                ' FilePath unchanged.
                If stylesSkinModel.Version > oldModel.Version Then
                    Tools.Common.MemoryElements.CurrentStylesModels.Models.Remove(oldModel)
                Else
                    Return
                End If
            End If
            stylesSkinModel.FilePath = filePath
            stylesSkinModel.IsTemporary = isTemporary
            Tools.Common.MemoryElements.CurrentStylesModels.Models.Add(stylesSkinModel)
            ' Temporary models are added without resetting the skins library view.
            If Not isTemporary Then BaseForm.CurrentFrmMain.CtlStyles.CtlStylesSkins.Reset()
        End Sub

        Friend Shared Function IsBaseZone(ByVal zoneName As String) As Boolean
            ' The match is exact and case-sensitive against the EnuBaseZoneName names. For
            ' example, "DivLeft1" gives True and "divleft1" gives False.
            Dim baseZones As String() = [Enum].GetNames(GetType(StylesSkinBase.EnuBaseZoneName))
            For Each sZone In baseZones
                If String.Equals(zoneName, sZone) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Nothing or empty values yield String.Empty, so callers can chain optional CSS parts. For
        ''' example, ("color:", "red", ";") gives "color:red;".
        ''' </summary>
        Public Shared Function ConcatCSSValue(ByVal begin As String, ByVal value As String, ByVal last As String) As String
            If value Is Nothing Then Return String.Empty
            If Not String.IsNullOrEmpty(value) Then
                Return begin & value & last
            Else
                Return String.Empty
            End If
        End Function
        ''' <summary>
        ''' Works like ConcatCSSValue but appends to the builder, and a null or empty value appends
        ''' nothing.
        ''' </summary>
        Public Shared Sub ConcatCSSValueBuilder(ByVal builder As StringBuilder, ByVal begin As String, ByVal value As String, ByVal last As String)
            If value Is Nothing Then Exit Sub
            If Not String.IsNullOrEmpty(value) Then
                builder.Append(begin & value & last)
            End If
        End Sub

        Friend Shared Function OpenModelFromFile(ByVal file As String) As StylesSkinModel
            Dim mModel As StylesSkinModel
            ' Unlike ExternalOpenSkin, no assembly registration is done first. A Nothing result is
            ' returned as Nothing.
            mModel = CType(Serialization.DeserializeFile(file, Serialization.EnuFileType.StylesSkinModel, Nothing), StylesSkinModel)
            Return mModel
        End Function

#End Region

    End Class

End Namespace
