' Drives a ribbon font picker built from a gallery drop-down, an editable name box and several
' menu buttons, and applies the chosen CSS font family to the page being edited. The gallery has
' three groups: group 0 holds fixed web-safe font stacks, group 1 holds the site's uploaded fonts,
' and group 2 is hidden. The bundled free fonts and the delete commands sit in submenus. Before
' the popup opens, the activator button and its Tag are captured into shared state. Every
' selection path then sets _SelectedValue and calls SaveResult, which writes to either the
' text-edit range or the selected elements and refreshes the activator caption. Adding a font
' copies the TTF into the site fonts folder, converts it to EOT and WOFF with external tools, and
' regenerates the fonts CSS.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.IO
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports zenleTro.Modules.ModMsgBox
Imports zenleTro.Tools
Imports zenleTro.Tools.Enu
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager

Namespace Forms.Main.RibbonCore.RPStyles
    ''' <summary>
    ''' All state is Shared, so the class serves one drop-down at a time, and the fields below carry
    ''' the context of the edit in progress between the popup, the click handlers and SaveResult.
    ''' </summary>
    Friend NotInheritable Class GDDFont

#Region "New"

#End Region

#Region "Variables"
        ''' <summary>
        ''' These initializers read BaseForm.CurrentFrmMain when the type is first touched, so the
        ''' main form must exist before any member of this class is used.
        ''' </summary>
        Private Shared _GDDFont As DevExpress.XtraBars.Ribbon.GalleryDropDown = BaseForm.CurrentFrmMain.GDDFont

        Private Shared _GDDFontBEIName As BarEditItem = BaseForm.CurrentFrmMain.GDDFontBEIName
        Private Shared _PMFontBBIDefault As BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIDefault
        Private Shared _GDDFontBBIAddFile As BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIAddFile
        Private Shared _GDDFontBBIRight As BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIRight
        Private Shared _GDDFontBBIDownloadMyFont As BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIDownloadMyFont
        Private Shared _GDDFontBSIDelete As BarSubItem = BaseForm.CurrentFrmMain.GDDFontBSIDelete
        Private Shared _GDDFontBSIFreeFont As BarSubItem = BaseForm.CurrentFrmMain.GDDFontBSIFreeFont
        Private Shared _GDDFontBBIDownloadFontCom As BarButtonItem = BaseForm.CurrentFrmMain.GDDFontBBIDownloadFontCom

        ''' <summary>
        ''' _ZoneName, _StyleState and _MediaKey are captured by StartSelect and consumed by
        ''' SaveResult in element mode; StartSelectTextEdit refreshes the first two but leaves
        ''' _MediaKey as it was.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As StylesZone.EnuStyleState
        Private Shared _MediaKey As String
        ''' <summary>
        ''' Font family about to be applied; an empty value means "no explicit font" and becomes
        ''' "inherit" for text ranges or an empty family for elements.
        ''' </summary>
        Private Shared _SelectedValue As String
        ''' <summary>
        ''' Set in GDDFont_BeforePopup and handed back to StartSelect or StartSelectTextEdit by
        ''' SaveResult, so a selection must follow an opened popup.
        ''' </summary>
        Private Shared _ActivatorItem As BarButtonItem

        Public Shared ReadOnly Property SelectedValue As String
            Get
                Return _SelectedValue
            End Get
        End Property

#End Region

#Region "Methods"
        ''' <summary>
        ''' Both download buttons share one handler, which tells them apart only by the Tag of the
        ''' clicked item.
        ''' </summary>
        Friend Shared Sub BindEvents()
            'gdd font
            AddHandler _GDDFont.GalleryItemClick, AddressOf GDDFont_GalleryItemClick
            AddHandler _GDDFont.CloseUp, AddressOf GDDFont_CloseUp
            AddHandler _GDDFont.BeforePopup, AddressOf GDDFont_BeforePopup

            AddHandler _GDDFontBEIName.EditValueChanged, AddressOf GDDFontBEIName_EditValueChanged
            AddHandler _PMFontBBIDefault.ItemClick, AddressOf PMFontBBIDefault_ItemClick

            AddHandler _GDDFontBBIAddFile.ItemClick, AddressOf GDDFontBBIAddFile_ItemClick
            AddHandler _GDDFontBBIRight.ItemClick, AddressOf GDDFontBBIRight_ItemClick
            AddHandler _GDDFontBBIDownloadMyFont.ItemClick, AddressOf GDDFontBBIDownload_ItemClick
            AddHandler _GDDFontBBIDownloadFontCom.ItemClick, AddressOf GDDFontBBIDownload_ItemClick
        End Sub

        Friend Shared Sub Init()
            LoadGDDBaseFont()
        End Sub

        ''' <summary>
        ''' Runs once from Init; unlike LoadSiteFonts it does not clear the groups first, so calling
        ''' it again would add the entries twice.
        ''' </summary>
        Private Shared Sub LoadGDDBaseFont()
            _GDDFont.BeginUpdate()

            Dim fonts As New Dictionary(Of String, String)
            fonts.Add("Arial", "Arial, Helvetica, sans-serif")
            fonts.Add("Times New Roman", "'Times New Roman', Times, serif")
            fonts.Add("Courier New", "'Courier New', Courier, monospace")
            fonts.Add("Georgia", "Georgia, 'Times New Roman', Times, serif")
            fonts.Add("Verdana", "Verdana, Arial, Helvetica, sans-serif")
            fonts.Add("Geneva", "Geneva, Arial, Helvetica, sans-serif")

            For Each _font In fonts
                Dim itm As New DevExpress.XtraBars.Ribbon.GalleryItem
                ' Tag carries the full CSS stack that becomes the applied family, while Caption
                ' and the preview use only the short name.
                itm.Tag = _font.Value
                itm.Caption = _font.Key
                ' Renders an "Aa" sample in the named font at size 14 into a 37 by 32 image for
                ' the gallery tile.
                itm.Image = GetItemImage(37, 32, _font.Key, 14)
                itm.HoverImage = itm.Image
                itm.Description = My.Resources.Text.Control._0060
                itm.Hint = _font.Value
                _GDDFont.Gallery.Groups(0).Items.Add(itm)
            Next

            ' Indices 0, 1 and 2 rely on the groups defined on the drop-down in the designer.
            _GDDFont.Gallery.Groups(2).Visible = False

            _GDDFont.EndUpdate()

            ' Each top-level .ttf in the application's Config/FreeFont folder becomes a submenu
            ' item whose Tag is the file's full path, which FreeItemItem_ItemClick passes to
            ' AddNewFont.
            Dim dir = New OEIO.DirectoryInfo(Tools.Path.GetStructurePath(StructureType.Application, "", "Config/FreeFont"), True, True)
            If dir.Exists(True, True) Then
                For Each fi As OEIO.FileInfo In dir.GetFiles("*.ttf", SearchOption.TopDirectoryOnly, True, True)
                    Dim itm As New BarButtonItem
                    itm.Caption = OEIO.Path.GetFileNameWithoutExtension(fi.Name(True, True), True, True) & " (" & Various.FormatBytes(fi.Length(True, True)) & ")"
                    itm.Tag = fi.FullName(True, True)

                    ' A preview picture is looked up beside the font with the same base name, e.g.
                    ' "Lato.ttf" gives "Lato.png"; without one the item simply has no glyph.
                    Dim previewImg = System.IO.Path.ChangeExtension(fi.FullName(True, True), "png")
                    If OEIO.File.Exists(previewImg, True, True) Then
                        Dim bmp = Picture.OpenBitmap2(previewImg, "DEFAULT")
                        itm.Glyph = bmp.Bitmap
                    End If

                    AddHandler itm.ItemClick, AddressOf FreeItemItem_ItemClick
                    _GDDFontBSIFreeFont.AddItem(itm)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds group 1 and the delete submenu from scratch on each call, so it can be rerun
        ''' after fonts are added or deleted without duplicating entries.
        ''' </summary>
        Friend Shared Sub LoadSiteFonts()
            If Common.GlobalConfiguration Is Nothing Then Exit Sub

            _GDDFont.BeginUpdate()
            ' The gallery starts at 6 rows and gains one per site font up to 10: two fonts give 8
            ' rows, and four or more fonts give 10.
            _GDDFont.Gallery.RowCount = 6

            _GDDFont.Gallery.Groups(1).Items.Clear()
            _GDDFontBSIDelete.ItemLinks.Clear()

            Dim totalFileSize As Long

            For Each _font In Common.GlobalConfiguration.SiteFonts
                Dim itm As New DevExpress.XtraBars.Ribbon.GalleryItem
                ' The name is wrapped in single quotes so it is a valid CSS family value even with
                ' spaces, e.g. My Font gives 'My Font'.
                itm.Tag = "'" & _font.Name & "'"
                itm.Caption = _font.Name
                itm.Image = My.Resources.Image.Common.SiteFont
                itm.Description = My.Resources.Text.Control._0337 & " (" & Various.FormatBytes(_font.FileSize) & ")"
                itm.Hint = _font.Name
                _GDDFont.Gallery.Groups(1).Items.Add(itm)

                If _GDDFont.Gallery.RowCount < 10 Then _GDDFont.Gallery.RowCount += 1

                ' font to delete
                Dim itmToDel As New BarButtonItem
                itmToDel.Caption = _font.Name
                ' The bare name is the Tag because DeleteItem_ItemClick uses it as the file mask
                ' name.* in the fonts folder.
                itmToDel.Tag = _font.Name
                AddHandler itmToDel.ItemClick, AddressOf DeleteItem_ItemClick
                _GDDFontBSIDelete.AddItem(itmToDel)

                totalFileSize += _font.FileSize
            Next

            ' With no site fonts the delete submenu would be empty, so it is hidden.
            If _GDDFontBSIDelete.ItemLinks.Count = 0 Then
                _GDDFontBSIDelete.Visibility = BarItemVisibility.Never
            Else
                _GDDFontBSIDelete.Visibility = BarItemVisibility.Always
            End If

            ' The group caption shows the summed size of all site font files.
            _GDDFont.Gallery.Groups(1).Caption = My.Resources.Text.Control._0338 & " (" & Various.FormatBytes(totalFileSize) & ")"
            _GDDFont.EndUpdate()
        End Sub

        ''' <summary>
        ''' Generates a preview bitmap showing sample text in the given font
        ''' </summary>
        Private Shared Function GetItemImage(ByVal width As Integer, ByVal height As Integer, ByVal fontName As String, ByVal fontSize As Integer) As Bitmap
            ' If anything in the Try throws, the empty Catch still returns the bitmap as it stood,
            ' possibly unpainted, so a failing font never breaks gallery loading.
            Dim r As New Rectangle(0, 0, width, height)
            Dim bitmap As Image
            bitmap = New Bitmap(width, height)

            Try
                Using f As New Font(fontName, fontSize)
                    Dim g As Graphics = System.Drawing.Graphics.FromImage(bitmap)
                    g.FillRectangle(Brushes.White, r)
                    Using sf As New StringFormat
                        sf.Alignment = StringAlignment.Center
                        sf.LineAlignment = StringAlignment.Center
                        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
                        g.DrawString("Aa", f, Brushes.Black, r, sf)
                        g.Dispose()
                    End Using
                End Using
            Catch
            End Try

            Return bitmap
        End Function

        ''' <summary>
        ''' Reads the family for the current zone, media and state from every selected element and
        ''' shows it only when they agree; e.g. Arial and Arial gives "Arial", but Arial and Georgia
        ''' gives an empty Tag and the generic caption.
        ''' </summary>
        Friend Shared Sub StartSelect(ByVal activatorItem As BarButtonItem)
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = BaseForm.CurrentFrmPageEdit.MediaKey

            Dim fontName = String.Empty
            For Each el As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                Dim f = el.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Family

                If Not String.IsNullOrEmpty(fontName) AndAlso fontName <> f Then
                    fontName = String.Empty
                    Exit For
                Else
                    fontName = f
                End If
            Next

            ' The full value is kept in Tag so GDDFont_BeforePopup can seed _SelectedValue from
            ' it, while the caption gets a shortened form.
            activatorItem.Tag = fontName

            If Not String.IsNullOrEmpty(fontName) Then
                activatorItem.Caption = ShortFontName(fontName)
            Else
                activatorItem.Caption = My.Resources.Text.Control._0065 & " ..."
            End If

        End Sub

        ''' <summary>
        ''' Keeps the first family of a stack and strips quotes: "'Times New Roman', Times, serif"
        ''' becomes "Times New Roman, ..." and "'My Font'" becomes "My Font"; a comma at index 0
        ''' falls through to the plain branch.
        ''' </summary>
        Private Shared Function ShortFontName(ByVal fontName As String) As String
            If fontName.IndexOf(",") > 0 Then
                Return fontName.Split(","c)(0).Replace("'", "") & ", ..."
            Else
                Return fontName.Replace("'", "")
            End If
        End Function

        ''' <summary>
        ''' Text-range counterpart of StartSelect: the font comes from the text editor's current
        ''' selection instead of the element styles.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit(ByVal activatorItem As BarButtonItem)
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState

            Dim fontName As Object = BaseForm.CurrentFrmPageEdit.Selected.TextEdit.FontName
            activatorItem.Tag = fontName

            activatorItem.Caption = ShortFontName(fontName)

        End Sub

        ''' <summary>
        ''' Two modes: a text-edit range gets a FontName command sent to the page, while a normal
        ''' selection gets the family written into each element's style for the captured zone, media
        ''' and state.
        ''' </summary>
        Private Shared Sub SaveResult()
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            If BaseForm.CurrentFrmPageEdit.Selected.IsTextEditRange Then

                If String.IsNullOrEmpty(_SelectedValue) Then
                    BaseForm.CurrentFrmPageEdit.Selected.TextEdit.FontName = String.Empty
                    ' An empty choice is sent as "inherit" so the range drops its own font instead
                    ' of receiving an empty value.
                    BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("FontName", False, "inherit", True)
                Else
                    BaseForm.CurrentFrmPageEdit.Selected.TextEdit.FontName = _SelectedValue
                    BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("FontName", False, _SelectedValue, True)
                End If

                StartSelectTextEdit(_ActivatorItem)
            Else
                ' The snapshot before and the one after the loop bracket the style change; the
                ' assignment must stay between them.
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.Recording)
                For Each el As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    el.StylesSkin.GetZone(_ZoneName).GetStyles(_MediaKey, _StyleState).Font.Family = _SelectedValue
                Next
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.CreationGreffons)
                ' After the styles change, the page is updated live, the CSS property grid is
                ' redrawn and the activator caption is read back from the new styles.
                BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
                StartSelect(_ActivatorItem)
            End If
        End Sub

        Private Shared Sub FreeItemItem_ItemClick(sender As Object, e As ItemClickEventArgs)
            AddNewFont(e.Item.Tag)
        End Sub

        ''' <summary>
        ''' After a Yes, every file named after the font with any extension is deleted, which covers
        ''' the .ttf, .eot and .woff written by AddNewFont; a failed delete is ignored.
        ''' </summary>
        Private Shared Sub DeleteItem_ItemClick(sender As Object, e As ItemClickEventArgs)
            If Common.GlobalConfiguration Is Nothing Then Exit Sub

            Dim ret = OEMsgBox(My.Resources.Text.Control._0339, MsgBoxType.Question_YesNo, "")
            If ret <> MsgBoxReturn.Yes Then Exit Sub

            ' The path's forward slashes are turned into backslashes before it is used as a
            ' Windows directory.
            Dim fontPath = Tools.Path.GetStructurePath(StructureType.Files_Fonts, Common.GlobalConfiguration.LocalRootPath, "").Replace("/", "\")
            Dim dir = New OEIO.DirectoryInfo(fontPath, True, True)
            If Not dir.Exists(True, True) Then Exit Sub

            For Each fi As OEIO.FileInfo In dir.GetFiles(e.Item.Tag & ".*", SearchOption.TopDirectoryOnly, True, True)
                If Not fi.Delete(True, True) = OESuccess.Yes Then
                End If
            Next

            ' The configuration, the fonts CSS and the gallery are refreshed in that order, then
            ' every open editor is reloaded so pages stop using the removed font.
            Common.GlobalConfiguration.UpdateSiteFonts()
            Common.GlobalConfiguration.CreateSiteFontsCssFile()
            LoadSiteFonts()

            OEMsgBox(String.Format(My.Resources.Text.Control._0340, vbNewLine), MsgBoxType.Info, "")

            For Each editor In Frm.GetAllOpenPageEdit()
                editor.ReloadCurrentEditor()
            Next
        End Sub

        Private Shared Sub GDDFontBBIDownload_ItemClick(sender As Object, e As ItemClickEventArgs)
            ' The item's Tag is the key that Tools.Path.GetExternalUrl maps to the address opened
            ' in the default browser.
            System.Diagnostics.Process.Start(Tools.Path.GetExternalUrl(e.Item.Tag))
        End Sub

        Private Shared Sub GDDFontBBIRight_ItemClick(sender As Object, e As ItemClickEventArgs)
            OEMsgBox(My.Resources.Text.MsgBox._0290 & vbNewLine & vbNewLine & My.Resources.Text.MsgBox._0291 & vbNewLine & vbNewLine & My.Resources.Text.MsgBox._0292 & vbNewLine & vbNewLine & My.Resources.Text.MsgBox._0293, MsgBoxType.Info, "")
        End Sub

        Private Shared Sub GDDFontBBIAddFile_ItemClick(sender As Object, e As ItemClickEventArgs)

            Dim dlgOpen = New OpenFileDialog() With {
                    .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments),
                    .RestoreDirectory = True,
                    .Multiselect = False,
                    .Filter = My.Resources.Text.Control._0336 & "|*.ttf"
                }

            ' Only one .ttf can be picked; the dialog's filter limits the choice to that
            ' extension.
            If dlgOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
                AddNewFont(dlgOpen.FileName)
            End If
        End Sub

        ''' <summary>
        ''' The font name is read from the TTF itself, so a file whose name cannot be extracted is
        ''' ignored silently. An existing &lt;name&gt;.ttf only triggers an info message, and
        ''' nothing is copied, converted or applied.
        ''' </summary>
        Private Shared Sub AddNewFont(ByVal fontPath As String)
            Dim fontPathSave = Tools.Path.GetStructurePath(StructureType.Files_Fonts, Common.GlobalConfiguration.LocalRootPath, "").Replace("/", "\")

            Dim fontName = Common.GlobalConfiguration.ExtractFontNameFromTtf(fontPath)
            If String.IsNullOrEmpty(fontName) Then Exit Sub


            Dim fontFile = fontName & ".ttf"
            Dim fontSavePath = System.IO.Path.Combine(fontPathSave, fontFile)
            If OEIO.File.Exists(fontSavePath, True, True) Then
                OEMsgBox(String.Format(My.Resources.Text.Control._0341, fontName), MsgBoxType.Info, "")
            Else
                OEIO.File.Copy(fontPath, fontSavePath, False, True, True)
                ' The copy gets Normal attributes so a read-only source does not leave a read-only
                ' file in the site folder.
                OEIO.File.SetAttributes(fontSavePath, FileAttributes.Normal, False, True, True)
                Tools.File.CreateUpdateFile(fontSavePath)
                ' CREATE EOT
                Dim eotName = fontName & ".eot"
                Dim eotPath = System.IO.Path.Combine(fontPathSave, eotName)
                ' Any old EOT or WOFF is removed first so a leftover file is not kept if the
                ' conversion produces nothing.
                If OEIO.File.Exists(eotPath, True, True) Then OEIO.File.Delete(eotPath, True, True)
                CreateFontFileEot(fontSavePath, eotPath)
                Tools.File.CreateUpdateFile(eotPath)

                ' CREATE Woff
                Dim woffName = fontName & ".woff"
                Dim woffPath = System.IO.Path.Combine(fontPathSave, woffName)
                If OEIO.File.Exists(woffPath, True, True) Then OEIO.File.Delete(woffPath, True, True)
                ' The WOFF tool receives only the source path, so woffPath is computed here just
                ' for the earlier delete and the update marker and must match where the tool
                ' writes its output.
                CreateFontFileWoff(fontSavePath)
                Tools.File.CreateUpdateFile(woffPath)

                ' The site fonts and CSS are regenerated before LoadSiteFonts so the new font
                ' appears in group 1.
                Common.GlobalConfiguration.UpdateSiteFonts()
                Common.GlobalConfiguration.CreateSiteFontsCssFile()
                LoadSiteFonts()


                ' The new font is applied at once to the current selection as its unquoted name,
                ' then open editors reload to pick up the new CSS.
                _SelectedValue = fontName
                SaveResult()

                For Each editor In Frm.GetAllOpenPageEdit()
                    editor.ReloadCurrentEditor()
                Next

            End If
        End Sub
        ''' <summary>
        ''' Runs the bundled converter hidden and waits at most 5 seconds; True means only that the
        ''' process started, since a timeout or a tool error still returns True, and only an
        ''' exception gives False.
        ''' </summary>
        Private Shared Function CreateFontFileWoff(ByVal sourceTtf As String) As Boolean
            Dim myProcess As New System.Diagnostics.Process()
            Try
                With myProcess.StartInfo
                    .WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden
                    .FileName = Application.StartupPath & "\Lib\font\sfnt2woff.exe"
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    ' The path is quoted so folders containing spaces reach the tool as one
                    ' argument.
                    .Arguments = """" & sourceTtf & """"

                End With
                myProcess.Start()
                myProcess.WaitForExit(5000)
                myProcess.Close()
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "CreateFontFileWoff:" & sourceTtf)
                Return False
            End Try
            Return True
        End Function

        Private Shared Function CreateFontFileEot(ByVal sourceTtf As String, ByVal destinationEot As String) As Boolean

            Dim myProcess As New System.Diagnostics.Process()
            Try
                With myProcess.StartInfo
                    .WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden
                    .FileName = Application.StartupPath & "\Lib\font\ttf2eot.exe"
                    .CreateNoWindow = True
                    .UseShellExecute = False
                    ' Source and destination are each quoted and separated by a space, so both
                    ' paths may contain spaces.
                    .Arguments = """" & sourceTtf & """" & " " & """" & destinationEot & """"

                End With
                myProcess.Start()
                myProcess.WaitForExit(5000)
                myProcess.Close()
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "CreateFontFileEot:" & sourceTtf)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Clears the font: an empty value removes the explicit family in either mode of
        ''' SaveResult.
        ''' </summary>
        Private Shared Sub PMFontBBIDefault_ItemClick(sender As Object, e As ItemClickEventArgs)
            _SelectedValue = String.Empty
            SaveResult()
        End Sub

        Private Shared Sub GDDFontBEIName_EditValueChanged(sender As Object, e As EventArgs)
            ' The typed text is applied as given, without the quoting used for gallery entries.
            _SelectedValue = _GDDFontBEIName.EditValue
            SaveResult()
        End Sub

        Private Shared Sub GDDFont_GalleryItemClick(sender As Object, e As GalleryItemClickEventArgs)
            _SelectedValue = e.Item.Tag
            SaveResult()
        End Sub

        ''' <summary>
        ''' Captures which button opened the drop-down and seeds the selection from the Tag that
        ''' StartSelect or StartSelectTextEdit stored on it.
        ''' </summary>
        Private Shared Sub GDDFont_BeforePopup(ByVal sender As Object, ByVal e As CancelEventArgs)
            _ActivatorItem = _GDDFont.Activator.item
            _SelectedValue = _ActivatorItem.Tag
        End Sub

        Private Shared Sub GDDFont_CloseUp(sender As Object, e As EventArgs)

        End Sub

#End Region

    End Class
End Namespace
