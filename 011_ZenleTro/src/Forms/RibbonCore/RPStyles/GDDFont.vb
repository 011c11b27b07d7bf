' Connects the main form's ribbon font gallery and its buttons to the font-family style of
' whatever is selected in the current page editor. BindEvents attaches the handlers. Init fills
' the built-in fonts and the free-font submenu. LoadSiteFonts rebuilds the site-font group and the
' delete submenu from GlobalConfiguration. Opening the gallery records the activator button and
' seeds _SelectedValue from its Tag. A click then sets _SelectedValue, and SaveResult writes it
' either to a text-edit range or to every selected element's style, then refreshes the activator
' caption. Adding a font copies a .ttf into the site, converts it with external tools, regenerates
' the font CSS and reloads the open editors.
Imports System.Drawing.Drawing2D
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.Tools.Common
Imports zenleTro.Modules
Imports OEIO = zenleTro.IO

Namespace Forms.RibbonCore.RPStyles

    Friend NotInheritable Class GDDFont

        ''' <summary>
        ''' These shared fields are read from BaseForm.CurrentFrmMain when the type is first
        ''' touched, so the main form must already exist before any member of this class is used.
        ''' </summary>
        Private Shared _GDDFont As DevExpress.XtraBars.Ribbon.GalleryDropDown = BaseForm.CurrentFrmMain.GDDFont
        Private Shared _GDDFontBEIName As DevExpress.XtraBars.BarEditItem = BaseForm.CurrentFrmMain.GDDFontBEIName
        Private Shared _PMFontBBIDefault As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIDefault
        Private Shared _GDDFontBBIAddFile As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIAddFile
        Private Shared _GDDFontBBIAddOnline As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIAddOnline
        Private Shared _GDDFontBBIRight As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIRight
        Private Shared _GDDFontBBIDownloadMyFont As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIDownloadMyFont
        Private Shared _GDDFontBSIDelete As DevExpress.XtraBars.BarSubItem = BaseForm.CurrentFrmMain.GDDFontBSIDelete
        Private Shared _GDDFontBSIFreeFont As DevExpress.XtraBars.BarSubItem = BaseForm.CurrentFrmMain.GDDFontBSIFreeFont
        Private Shared _GDDFontBBIDownloadFontCom As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIDownloadFontCom

        ''' <summary>
        ''' Selection context captured by StartSelect or StartSelectTextEdit and reused by
        ''' SaveResult, so a write always targets the zone, state and media key seen when the
        ''' gallery was prepared.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As StylesZone.EnuStyleState
        Private Shared _MediaKey As String
        Private Shared _SelectedValue As String
        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

        ''' <summary>
        ''' Holds the last chosen family string: a CSS family stack from group 0, a quoted name from
        ''' group 1, a bare name after AddNewFont, or empty for the default.
        ''' </summary>
        Public Shared ReadOnly Property SelectedValue As String
            Get
                Return _SelectedValue
            End Get
        End Property

        ''' <summary>
        ''' Each call adds another set of handlers, so a click is handled once per call made. Both
        ''' download buttons share one handler and differ only by their Tag.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler _GDDFont.GalleryItemClick, AddressOf GDDFont_GalleryItemClick
            AddHandler _GDDFont.CloseUp, AddressOf GDDFont_CloseUp
            AddHandler _GDDFont.BeforePopup, AddressOf GDDFont_BeforePopup

            AddHandler _GDDFontBEIName.EditValueChanged, AddressOf GDDFontBEIName_EditValueChanged

            AddHandler _PMFontBBIDefault.ItemClick, AddressOf PMFontBBIDefault_ItemClick

            AddHandler _GDDFontBBIAddFile.ItemClick, AddressOf GDDFontBBIAddFile_ItemClick
            AddHandler _GDDFontBBIAddOnline.ItemClick, AddressOf GDDFontBBIAddOnline_ItemClick
            AddHandler _GDDFontBBIRight.ItemClick, AddressOf GDDFontBBIRight_ItemClick
            AddHandler _GDDFontBBIDownloadMyFont.ItemClick, AddressOf GDDFontBBIDownload_ItemClick
            AddHandler _GDDFontBBIDownloadFontCom.ItemClick, AddressOf GDDFontBBIDownload_ItemClick
        End Sub

        Friend Shared Sub Init()
            LoadGDDBaseFont()
        End Sub

        ''' <summary>
        ''' Fills group 0 with six built-in fonts. Each caption is the display name and each Tag is
        ''' a full CSS stack; for example the "Verdana" item carries "Verdana, Arial, Helvetica,
        ''' sans-serif". BeginUpdate and EndUpdate bracket the gallery changes, and the gallery must
        ''' already define groups 0 to 2.
        ''' </summary>
        Private Shared Sub LoadGDDBaseFont()
            _GDDFont.BeginUpdate()

            Dim _ListeBasefont As New Dictionary(Of String, String)
            _ListeBasefont.Add("Arial", "Arial, Helvetica, sans-serif")
            _ListeBasefont.Add("Times New Roman", "'Times New Roman', Times, serif")
            _ListeBasefont.Add("Courier New", "'Courier New', Courier, monospace")
            _ListeBasefont.Add("Georgia", "Georgia, 'Times New Roman', Times, serif")
            _ListeBasefont.Add("Verdana", "Verdana, Arial, Helvetica, sans-serif")
            _ListeBasefont.Add("Geneva", "Geneva, Arial, Helvetica, sans-serif")

            Dim item As DevExpress.XtraBars.Ribbon.GalleryItem
            For Each KVP As KeyValuePair(Of String, String) In _ListeBasefont
                item = New DevExpress.XtraBars.Ribbon.GalleryItem()
                item.Tag = KVP.Value
                item.Caption = KVP.Key
                ' Preview is a 37x32 bitmap drawn in the named font at size 14, reused as the
                ' hover image.
                item.Image = GetItemImage(37, 32, KVP.Key, 14)
                item.HoverImage = item.Image
                item.Description = My.Resources.Text.Control._0060
                item.Hint = KVP.Value
                _GDDFont.Gallery.Groups(0).Items.Add(item)
            Next

            _GDDFont.Gallery.Groups(2).Visible = False

            _GDDFont.EndUpdate()

            'Font libres
            Dim FreeFontFolderPath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "Config/FreeFont")
            Dim FreeFontFolder As New OEIO.DirectoryInfo(FreeFontFolderPath)
            If FreeFontFolder.Exists Then

                For Each FreeFontFile As OEIO.FileInfo In FreeFontFolder.GetFiles("*.ttf")
                    Dim BBI As New DevExpress.XtraBars.BarButtonItem
                    ' Caption reads as the base name plus the formatted size in parentheses. Tag
                    ' keeps the full path, which FreeItemItem_ItemClick passes to AddNewFont.
                    BBI.Caption = OEIO.Path.GetFileNameWithoutExtension(FreeFontFile.Name) & " (" & Tools.Various.FormatBytes(FreeFontFile.Length) & ")"
                    BBI.Tag = FreeFontFile.FullName

                    'Chargement de l'image si elle existe
                    Dim ImagePath As String = System.IO.Path.ChangeExtension(FreeFontFile.FullName, "png")
                    If OEIO.File.Exists(ImagePath) Then
                        Dim bit As OBitmap = Tools.Picture.OpenBitmap2(ImagePath)
                        BBI.Glyph = bit.Bitmap
                    End If

                    AddHandler BBI.ItemClick, AddressOf FreeItemItem_ItemClick
                    _GDDFontBSIFreeFont.AddItem(BBI)
                Next
            End If

        End Sub

        ''' <summary>
        ''' Rebuilds group 1 and the delete submenu from SiteFontsAll. Both are cleared first, so
        ''' repeated calls after adding or deleting fonts do not duplicate entries. It does nothing
        ''' when no configuration is loaded.
        ''' </summary>
        Friend Shared Sub LoadSiteFonts()
            'Ajout des fonts personnalisées
            If GlobalConfiguration Is Nothing Then Exit Sub

            _GDDFont.BeginUpdate()
            ' The row count starts at 6 and grows by one per site font, up to 10. Three site fonts
            ' give 9 rows; seven or more give 10.
            _GDDFont.Gallery.RowCount = 6

            Dim item As DevExpress.XtraBars.Ribbon.GalleryItem

            _GDDFont.Gallery.Groups(1).Items.Clear()
            _GDDFontBSIDelete.ItemLinks.Clear()

            Dim TotalSize As Int64

            For Each sF As WebSite.Config.GlobalConfig.SiteFont In GlobalConfiguration.SiteFontsAll

                item = New DevExpress.XtraBars.Ribbon.GalleryItem()
                ' The name is wrapped in single quotes so the Tag is a valid CSS family even with
                ' spaces, for example 'My Font'. ShortFontName strips the quotes for display.
                item.Tag = "'" & sF.Name & "'"
                item.Caption = sF.Name
                item.Image = My.Resources.Image.Common.SiteFont
                ' Only fonts with a positive FileSize get a size description, and only they add to
                ' TotalSize below.
                If sF.FileSize > 0 Then
                    item.Description = My.Resources.Text.Control._0337 & " (" & Tools.Various.FormatBytes(sF.FileSize) & ")"
                End If

                item.Hint = sF.Name
                _GDDFont.Gallery.Groups(1).Items.Add(item)

                If _GDDFont.Gallery.RowCount < 10 Then _GDDFont.Gallery.RowCount += 1

                Dim BBItem As New DevExpress.XtraBars.BarButtonItem
                BBItem.Caption = sF.Name
                ' The delete button's Tag is the bare name. DeleteItem_ItemClick uses it both as a
                ' file-name pattern and as the key for DeleteSiteFontOnline.
                BBItem.Tag = sF.Name
                AddHandler BBItem.ItemClick, AddressOf DeleteItem_ItemClick
                _GDDFontBSIDelete.AddItem(BBItem)
                If sF.FileSize > 0 Then TotalSize += sF.FileSize
            Next

            ' The delete submenu is hidden when there are no site fonts, so it never opens empty.
            If _GDDFontBSIDelete.ItemLinks.Count = 0 Then
                _GDDFontBSIDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Else
                _GDDFontBSIDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If

            ' Group caption shows the summed size of all site fonts with a positive FileSize; with
            ' none it shows the formatted zero.
            _GDDFont.Gallery.Groups(1).Caption = My.Resources.Text.Control._0338 & " (" & Tools.Various.FormatBytes(TotalSize) & ")"

            _GDDFont.EndUpdate()
        End Sub

        ''' <summary>
        ''' Draws "Aa" centred, anti-aliased, black on white in the requested font. Any exception
        ''' from creating the font or drawing is swallowed, and the bitmap is returned in whatever
        ''' state it reached, so a bad font name still yields an image.
        ''' </summary>
        Private Shared Function GetItemImage(ByVal width As Integer, ByVal height As Integer, ByVal fontName As String, ByVal fontSize As Integer) As Bitmap
            Dim rect As Rectangle = New Rectangle(0, 0, width, height)
            Dim Preview As Image = New Bitmap(width, height)
            Try
                Using ft As Font = New Font(fontName, fontSize)
                    Dim g As Graphics = Graphics.FromImage(Preview)
                    g.FillRectangle(Brushes.White, rect)

                    Using sf As StringFormat = New StringFormat
                        sf.Alignment = StringAlignment.Center
                        sf.LineAlignment = StringAlignment.Center
                        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
                        g.DrawString("Aa", ft, Brushes.Black, rect, sf)
                        g.Dispose()
                    End Using
                End Using
            Catch
            End Try

            Return CType(Preview, Bitmap)
        End Function

        ''' <summary>
        ''' Captures the selection context for SaveResult, then finds the family shared by all
        ''' selected elements. "Arial","Arial" gives "Arial". "Arial","Verdana" gives empty, and the
        ''' caption becomes the placeholder. Because an empty running value skips the comparison, an
        ''' element with no family before one with "Arial" still yields "Arial".
        ''' </summary>
        Friend Shared Sub StartSelect(activatorItem As DevExpress.XtraBars.BarButtonItem)
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = BaseForm.CurrentFrmPageEdit.MediaKey

            Dim tagvalue As String = String.Empty
            For Each ele In BaseForm.CurrentFrmPageEdit.Selected.Elements
                Dim FontFamily As String = ele.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Family
                If Not String.IsNullOrEmpty(tagvalue) Then
                    If tagvalue <> FontFamily Then
                        tagvalue = String.Empty
                        Exit For
                    End If
                End If
                tagvalue = FontFamily
            Next

            ' This Tag is what GDDFont_BeforePopup later copies into _SelectedValue.
            activatorItem.Tag = tagvalue

            If Not String.IsNullOrEmpty(tagvalue) Then
                activatorItem.Caption = ShortFontName(tagvalue)
            Else
                activatorItem.Caption = My.Resources.Text.Control._0065 & " ..."
            End If
        End Sub

        ''' <summary>
        ''' Keeps only the first family of a list and removes quotes: "'Times New Roman', Times,
        ''' serif" becomes "Times New Roman, ...". IndexOf must be above 0, so a string starting
        ''' with a comma is shown whole.
        ''' </summary>
        Private Shared Function ShortFontName(fontName As String) As String
            If fontName.IndexOf(",") > 0 Then
                Return fontName.Split(","c)(0).Replace("'", "") & ", ..."
            Else
                Return fontName.Replace("'", "")
            End If
        End Function

        ''' <summary>
        ''' Variant for a text-edit range, where the font comes from TextEdit.FontName instead of
        ''' element styles. _MediaKey is left as is because the text-edit branch of SaveResult does
        ''' not use it.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit(activatorItem As DevExpress.XtraBars.BarButtonItem)
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState

            Dim fontFamily = BaseForm.CurrentFrmPageEdit.Selected.TextEdit.FontName
            activatorItem.Tag = fontFamily
            activatorItem.Caption = ShortFontName(fontFamily)
        End Sub

        ''' <summary>
        ''' Applies _SelectedValue to the current page editor. It relies on the context and
        ''' _ActivatorItem from the last StartSelect or popup. It exits when no page editor is open.
        ''' </summary>
        Private Shared Sub SaveResult()

            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            If BaseForm.CurrentFrmPageEdit.Selected.IsTextEditRange Then

                'Traitement spécifique
                If String.IsNullOrEmpty(_SelectedValue) Then
                    BaseForm.CurrentFrmPageEdit.Selected.TextEdit.FontName = String.Empty
                    BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("FontName", False, "inherit", True)
                Else
                    BaseForm.CurrentFrmPageEdit.Selected.TextEdit.FontName = _SelectedValue
                    BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("FontName", False, _SelectedValue, True)
                End If

                ' Re-reads the range's font so the activator caption and Tag show what was
                ' actually applied.
                StartSelectTextEdit(_ActivatorItem)
                Exit Sub
            End If

            ' The Before snapshot must come before the loop and After after it, so
            ' that the pair brackets exactly these style writes.
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.Before)
            For Each ele In BaseForm.CurrentFrmPageEdit.Selected.Elements
                ele.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Family = _SelectedValue
            Next
            BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Tools.Enu.EnuSnapShootType.After)

            ' Pushes the changed styles to the live editor and refreshes the CSS property grid so
            ' it shows the new family.
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
            BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()


            ' Recomputes the common family across the selection, so the caption reflects the value
            ' just written.
            StartSelect(_ActivatorItem)
        End Sub

        ''' <summary>
        ''' A free font is installed exactly like a user-picked file, using the path stored in the
        ''' Tag.
        ''' </summary>
        Private Shared Sub FreeItemItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim fontPath As String = e.Item.Tag

            AddNewFont(fontPath)

        End Sub
        ''' <summary>
        ''' After a Yes answer, it deletes every file named after the font with any extension, then
        ''' removes the online entry, refreshes fonts, CSS and the gallery, and reloads all open
        ''' editors. All of this, including the online removal, runs only when the site font folder
        ''' exists.
        ''' </summary>
        Private Shared Sub DeleteItem_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            If GlobalConfiguration Is Nothing Then Exit Sub

            If ModMsgBox.OEMsgBox(My.Resources.Text.Control._0339, ModMsgBox.MsgBoxType.Question_YesNo) = ModMsgBox.MsgBoxReturn.Yes Then
                ' Forward slashes are turned into backslashes so the structure path works as a
                ' Windows folder path.
                Dim FontFolderPath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Fonts, GlobalConfiguration.LocalRootPath).Replace("/", "\")
                Dim FontFolder As New OEIO.DirectoryInfo(FontFolderPath)
                If FontFolder.Exists = True Then
                    For Each fif As OEIO.FileInfo In FontFolder.GetFiles(e.Item.Tag & ".*")
                        fif.Delete()
                    Next

                    GlobalConfiguration.DeleteSiteFontOnline(e.Item.Tag)

                    GlobalConfiguration.UpdateSiteFonts(False)
                    GlobalConfiguration.CreateSiteFontsCssFile()
                    LoadSiteFonts()

                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0340, vbNewLine), ModMsgBox.MsgBoxType.Info)

                    For Each frm As FrmPageEdit In Tools.Frm.GetAllOpenPageEdit()
                        frm.ReloadCurrentEditor()
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' The button's Tag is turned into an external URL and opened through the shell.
        ''' </summary>
        Private Shared Sub GDDFontBBIDownload_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            Process.Start(Tools.Path.GetExternalUrl(e.Item.Tag))
        End Sub

        ''' <summary>
        ''' Shows four message texts joined by blank lines in one information box.
        ''' </summary>
        Private Shared Sub GDDFontBBIRight_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0290 & vbNewLine _
                               & vbNewLine & My.Resources.Text.MsgBox._0291 _
                               & vbNewLine & vbNewLine & My.Resources.Text.MsgBox._0292 _
                               & vbNewLine & vbNewLine & My.Resources.Text.MsgBox._0293, ModMsgBox.MsgBoxType.Info)
        End Sub
        ''' <summary>
        ''' Lets the user pick a single .ttf, starting in Documents. RestoreDirectory puts the
        ''' process's current directory back after the dialog.
        ''' </summary>
        Private Shared Sub GDDFontBBIAddFile_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

            Dim OpenFileDialogDxO As New OpenFileDialog() With {
            .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments),
            .RestoreDirectory = True,
            .Multiselect = False,
            .Filter = My.Resources.Text.Control._0336 & "|*.ttf"}

            If OpenFileDialogDxO.ShowDialog() = DialogResult.OK Then
                AddNewFont(OpenFileDialogDxO.FileName)
            End If

        End Sub
        ''' <summary>
        ''' The input box is prefilled with a sample stylesheet link. Cancel returns an empty
        ''' string, which AddNewFontOnline ignores.
        ''' </summary>
        Private Shared Sub GDDFontBBIAddOnline_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            AddNewFontOnline(InputBox(My.Resources.Text.MsgBox._0362, My.Resources.Text.MsgBox._0363, "<link href=""https://fonts.googleapis.com/css?family=Roboto"" rel=""stylesheet""> "))
        End Sub
        ''' <summary>
        ''' Adds every family parsed from the embed code, or none. If any parsed name is already a
        ''' site font, all clashing names are reported and nothing is added. Each new SiteFont
        ''' stores the whole embed code, so two families from one link share the same code.
        ''' </summary>
        Private Shared Sub AddNewFontOnline(link As String)
            If Not String.IsNullOrEmpty(link) Then

                Dim FontNames As List(Of String) = WebSite.Config.GlobalConfig.SiteFont.FontNamesFromEmbedCode(link)
                If FontNames IsNot Nothing AndAlso FontNames.Count >= 1 Then

                    'Verification que la font n'est pas déjà sur le site
                    Dim FontAlreadyExist As New List(Of String)
                    Dim FontAlreadyExistMessage As String = ""
                    For Each FontName As String In FontNames
                        If GlobalConfiguration.FindSiteFontByName(FontName) IsNot Nothing Then
                            FontAlreadyExist.Add(FontName)
                            ' Builds a comma-separated list of the clashing names for the error
                            ' message.
                            FontAlreadyExistMessage = IIf(FontAlreadyExistMessage.Length = 0, FontName, FontAlreadyExistMessage & ", " & FontName)
                        End If
                    Next

                    If FontAlreadyExist.Count > 0 Then
                        ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.MsgBox._0361, FontAlreadyExistMessage), ModMsgBox.MsgBoxType.Err, My.Resources.Text.MsgBox._0360)
                        Exit Sub
                    End If

                    Dim sFList As List(Of WebSite.Config.GlobalConfig.SiteFont) = GlobalConfiguration.SiteFontsOnline

                    For Each FontName As String In FontNames
                        Dim SF As New WebSite.Config.GlobalConfig.SiteFont
                        SF.Name = FontName
                        SF.OnlineEmbedCode = link
                        sFList.Add(SF)
                    Next

                    GlobalConfiguration.SaveOnlineFonts()

                    LoadSiteFonts()

                End If
            End If
        End Sub
        ''' <summary>
        ''' The destination name comes from the name read inside the .ttf, not from the source file
        ''' name, and an empty result aborts silently. It refuses to proceed if either the file or a
        ''' site font with that name already exists. The copy, EOT and WOFF files are then created
        ''' and each is passed to CreateUpdateFile.
        ''' </summary>
        Private Shared Sub AddNewFont(fontPath As String)

            Dim FontFolderPath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Files_Fonts, GlobalConfiguration.LocalRootPath).Replace("/", "\")
            Dim FontName As String = GlobalConfiguration.ExtractFontNameFromTtf(fontPath, 6)

            If Not String.IsNullOrEmpty(FontName) Then

                Dim fileName As String = FontName & ".ttf"
                Dim destFilePath As String = System.IO.Path.Combine(FontFolderPath, fileName)

                'Copier la police dans le dossier du site
                If OEIO.File.Exists(destFilePath) OrElse GlobalConfiguration.FindSiteFontByName(FontName) IsNot Nothing Then
                    ModMsgBox.OEMsgBox(String.Format(My.Resources.Text.Control._0341, FontName), ModMsgBox.MsgBoxType.Info)
                    Exit Sub
                End If

                ' Overwrite is off, so the copy throws if a file appeared at the destination after
                ' the existence check.
                OEIO.File.Copy(fontPath, destFilePath, False)
                ' Clearing attributes keeps a read-only source from producing a read-only copy,
                ' which the later deletion in DeleteItem_ItemClick would fail on.
                OEIO.File.SetAttributes(destFilePath, System.IO.FileAttributes.Normal)
                Tools.File.CreateUpdateFile(destFilePath)

                'Conversion en eot
                Dim FileNameEOT As String = FontName & ".eot"
                Dim destFilePathEOT As String = System.IO.Path.Combine(FontFolderPath, FileNameEOT)
                ' A stale .eot is removed first so the converter writes a fresh file.
                If OEIO.File.Exists(destFilePathEOT) Then OEIO.File.Delete(destFilePathEOT)
                CreateFontFileEot(destFilePath, destFilePathEOT)
                Tools.File.CreateUpdateFile(destFilePathEOT)

                'Conversion en woff
                Dim FileNameWoff As String = FontName & ".woff"
                Dim destFilePathWoff As String = System.IO.Path.Combine(FontFolderPath, FileNameWoff)
                If OEIO.File.Exists(destFilePathWoff) Then OEIO.File.Delete(destFilePathWoff)
                ' The WOFF tool receives only the source path; destFilePathWoff is used here only
                ' for the pre-delete and CreateUpdateFile.
                CreateFontFileWoff(destFilePath)
                Tools.File.CreateUpdateFile(destFilePathWoff)

                GlobalConfiguration.UpdateSiteFonts(False)
                GlobalConfiguration.CreateSiteFontsCssFile()
                LoadSiteFonts()

                ' The new font is applied straight to the current selection through SaveResult,
                ' using the context from the last popup.
                _SelectedValue = FontName
                SaveResult()

                For Each frm As FrmPageEdit In Tools.Frm.GetAllOpenPageEdit()
                    frm.ReloadCurrentEditor()
                Next

            End If

        End Sub
        ''' <summary>
        ''' Runs sfnt2woff from the application's Lib\font folder, hidden, with the quoted source
        ''' path, and waits up to 5000 ms. Close only releases the handle; a tool still running
        ''' keeps running. The result is False only when an exception is thrown, not for a timeout
        ''' or a nonzero exit code.
        ''' </summary>
        Private Shared Function CreateFontFileWoff(sourceTtf As String) As Boolean
            Dim Process As System.Diagnostics.Process = New System.Diagnostics.Process()
            Try
                With Process.StartInfo
                    .WindowStyle = ProcessWindowStyle.Hidden
                    .FileName = Application.StartupPath & "\Lib\font\sfnt2woff.exe"
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    .Arguments = """" & sourceTtf & """"
                End With
                Process.Start()
                Process.WaitForExit(5000)
                Process.Close()
            Catch ex As Exception
                Call OEBug.Capture(ex, , , "CreateFontFileWoff:" & sourceTtf)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Same pattern as CreateFontFileWoff, but ttf2eot receives both the quoted source and
        ''' destination paths.
        ''' </summary>
        Private Shared Function CreateFontFileEot(sourceTtf As String, destinationEot As String) As Boolean
            Dim Process As System.Diagnostics.Process = New System.Diagnostics.Process()
            Try
                With Process.StartInfo
                    .WindowStyle = ProcessWindowStyle.Hidden
                    .FileName = Application.StartupPath & "\Lib\font\ttf2eot.exe"
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    .Arguments = """" & sourceTtf & """ """ & destinationEot & """"
                End With
                Process.Start()
                Process.WaitForExit(5000)
                Process.Close()
            Catch ex As Exception
                Call OEBug.Capture(ex, , , "CreateFontFileEot:" & sourceTtf)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' The default button clears the family: element styles get an empty value, and a text-edit
        ''' range gets "inherit".
        ''' </summary>
        Private Shared Sub PMFontBBIDefault_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            _SelectedValue = String.Empty
            SaveResult()
        End Sub

        ''' <summary>
        ''' The typed value is converted to a string and applied on every change, without waiting
        ''' for the gallery to close.
        ''' </summary>
        Private Shared Sub GDDFontBEIName_EditValueChanged(sender As Object, e As EventArgs)
            _SelectedValue = _GDDFontBEIName.EditValue
            SaveResult()
        End Sub

        ''' <summary>
        ''' The clicked item's Tag, either a CSS stack or a quoted site-font name, becomes the
        ''' applied family.
        ''' </summary>
        Private Shared Sub GDDFont_GalleryItemClick(sender As Object, e As DevExpress.XtraBars.Ribbon.GalleryItemClickEventArgs)
            _SelectedValue = e.Item.Tag
            SaveResult()
        End Sub

        ''' <summary>
        ''' Remembers the button that opened the gallery, so SaveResult can refresh it. Its Tag, set
        ''' by StartSelect, becomes the current value.
        ''' </summary>
        Private Shared Sub GDDFont_BeforePopup(sender As Object, e As System.ComponentModel.CancelEventArgs)
            _ActivatorItem = _GDDFont.Activator.item
            _SelectedValue = _ActivatorItem.Tag
        End Sub

        Private Shared Sub GDDFont_CloseUp(sender As Object, e As EventArgs)

        End Sub


    End Class

End Namespace
