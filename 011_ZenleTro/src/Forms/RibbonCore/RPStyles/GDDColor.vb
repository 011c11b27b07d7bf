' Drives a ribbon color drop-down that reads a color from the selected page elements, lets the
' user change it, and writes it back to their CSS styles or to a rich-text selection. StartSelect
' or StartSelectTextEdit stores the current color in the activating button's Tag. The BeforePopup
' handler loads that Tag into the shared working value _SelectedValue. The gallery, hex text box,
' color picker, opacity slider, pipette and default button then change that value, and SaveResult
' pushes it to the page only when it differs from the Tag. The gallery has three groups: group 0
' holds fixed base colors, group 1 holds the palette chosen in the palette submenu, and group 2
' holds the site palette plus ten edit slots that overwrite site palette entries in the palette
' file.
Imports System.ComponentModel
Imports System.Xml
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars.Ribbon.Gallery
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.DXErrorProvider
Imports zenleTro.WebElement.StylesManager.CssItems
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.Elements
Imports zenleTro.Tools

Namespace Forms.RibbonCore.RPStyles
    Friend NotInheritable Class GDDColor
        ''' <summary>
        ''' These shared fields read controls from CurrentFrmMain when the class is first touched,
        ''' so the main form must already exist before any member of this class is used.
        ''' </summary>
        Private Shared ReadOnly _GDDColor As GalleryDropDown = CurrentFrmMain.GDDColor
        Private Shared ReadOnly _GDDColorBSIPalette As BarSubItem = CurrentFrmMain.GDDColorBSIPalette
        Private Shared ReadOnly _GDDColorBEIColor As BarEditItem = CurrentFrmMain.GDDColorBEIColor
        Private Shared ReadOnly _GDDColorBBIDefault As BarButtonItem = CurrentFrmMain.GDDColorBBIDefault
        Private Shared ReadOnly _GDDColorBEIColorEditor As RepositoryItemPopupContainerEdit = CurrentFrmMain.GDDColorBEIColorEditor
        Private Shared ReadOnly _GDDColorBBIPipette As BarButtonItem = CurrentFrmMain.GDDColorBBIPipette
        Private Shared ReadOnly _GDDColorBEIOpacityEditor As RepositoryItemTrackBar = CurrentFrmMain.GDDColorBEIOpacityEditor
        Private Shared ReadOnly _GDDColorBEIOpacity As BarEditItem = CurrentFrmMain.GDDColorBEIOpacity
        ''' <summary>
        ''' Delays opacity writes while the slider is still moving; its interval is set in Init.
        ''' </summary>
        Private Shared ReadOnly _OpacityBuffer As New Timer
        Private Shared ReadOnly _PopUpColorPicker As New PopupContainerControl()
        Private Shared ReadOnly _CtlColorPicker As New Controls.CtlColorPicker

        ''' <summary>
        ''' _ZoneName, _StyleState and _MediaKey hold the style context captured by StartSelect, so
        ''' that SaveResult writes to the same zone, state and media the color was read from.
        ''' </summary>
        Private Shared _ZoneName As String

        Private Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState

        Private Shared _MediaKey As String

        Private Shared _SelectedValue As CssColor

        ''' <summary>
        ''' The ribbon button that opened the drop-down, set in BeforePopup. Its Name chooses which
        ''' CSS property is edited, and its Tag holds the color last read from the page.
        ''' </summary>
        Private Shared _ActivatorItem As BarButtonItem

        ''' <summary>
        ''' Top-left corner of the captured screen in screen coordinates, used to turn cursor
        ''' positions into pixel coordinates of _ScreenShot.
        ''' </summary>
        Private Shared _SSOrigin As Point

        Public Shared ReadOnly Property SelectedValue As CssColor
            Get
                Return _SelectedValue
            End Get
        End Property

        ''' <summary>
        ''' Must run once after Init; calling it again would attach each handler a second time.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler _GDDColor.GalleryItemClick, AddressOf GDDColor_GalleryItemClick
            AddHandler _GDDColor.CloseUp, AddressOf GDDColor_CloseUp
            AddHandler _GDDColor.BeforePopup, AddressOf GDDColor_BeforePopup
            AddHandler _GDDColorBBIDefault.ItemClick, AddressOf GDDColorBBIDefault_ItemClick
            AddHandler _GDDColorBEIColor.EditValueChanged, AddressOf GDDColorBEIColor_EditValueChanged
            AddHandler _GDDColorBEIColorEditor.Closed, AddressOf GDDColorBEIColorEditor_Closed
            AddHandler _CtlColorPicker.ColorChanged, AddressOf CtlColorPicker_ColorChanged
            AddHandler _GDDColorBBIPipette.ItemClick, AddressOf GDDColorBBIPipette_ItemClick
            AddHandler _GDDColorBEIOpacity.EditValueChanged, AddressOf GDDColorBEIOpacity_EditValueChanged
            AddHandler _GDDColorBEIOpacityEditor.EditValueChanging, AddressOf GDDColorBEIOpacityEditor_EditValueChanging
            AddHandler _OpacityBuffer.Tick, AddressOf OpacityBuffer_Tick
        End Sub

        ''' <summary>
        ''' Applies a committed slider value right away, while EditValueChanging below buffers
        ''' intermediate values.
        ''' </summary>
        Private Shared Sub GDDColorBEIOpacity_EditValueChanged(sender As Object, e As EventArgs)
            _SelectedValue.Opacity = _GDDColorBEIOpacity.EditValue
            SaveResult()
        End Sub

        ''' <summary>
        ''' Debounce: each change restarts the 800 ms timer and stores the newest value in its Tag.
        ''' For example, changes at 0, 200 and 400 ms produce a single tick at about 1200 ms
        ''' carrying the value from 400 ms.
        ''' </summary>
        Private Shared Sub GDDColorBEIOpacityEditor_EditValueChanging(sender As Object, e As ChangingEventArgs)
            _OpacityBuffer.Stop()
            _OpacityBuffer.Tag = e.NewValue
            _OpacityBuffer.Start()
        End Sub

        Private Shared Sub OpacityBuffer_Tick(sender As Object, e As EventArgs)
            ' The timer is stopped first so that it fires only once per burst of changes.
            _OpacityBuffer.Stop()
            _SelectedValue.Opacity = _OpacityBuffer.Tag
            SaveResult()
        End Sub

        ''' <summary>
        ''' Order matters: LoadSelectedPalette reads the checked item of the submenu that
        ''' LoadGDDColorBSIPalette has just built.
        ''' </summary>
        Friend Shared Sub Init()
            _GDDColor.Gallery.AutoHideGallery = False
            _GDDColorBEIColor.AutoHideEdit = False
            LoadBaseColor()
            LoadGDDColorBSIPalette()
            LoadSelectedPalette()
            CreatePopUpColorPicker()
            _OpacityBuffer.Interval = 800
        End Sub

        ''' <summary>
        ''' If an edit slot is armed in group 2, stores the current color in that slot and returns
        ''' True, so callers skip applying it to the page. Armed markers are cleared in either case.
        ''' </summary>
        Private Shared Function SetSelectedEditColor() As Boolean
            Dim toReturn As Boolean
            Dim selectedEditIndex As Integer = GetSelectedEditIndex(_GDDColor.Gallery)
            ClearSelectedEdit(_GDDColor.Gallery)
            If selectedEditIndex > -1 Then
                UpdateSelectedEdit(_SelectedValue.Color, selectedEditIndex)
                toReturn = True
            End If
            Return toReturn
        End Function

        ''' <summary>
        ''' Builds one check item per XML file in the Palette config folder, skipping BaseSite.xml.
        ''' Each item's Tag holds the file's colors in document order, parsed from every "color"
        ''' element.
        ''' </summary>
        Private Shared Sub LoadGDDColorBSIPalette()
            _GDDColorBSIPalette.BeginUpdate()
            CurrentFrmMain.ClearAllItemInBarSubItem(_GDDColorBSIPalette)
            ' Counts the palettes added, so only the first one starts checked.
            Dim [oF] As Integer
            Dim folderPath As String = Path.CombinePath(
                Path.GetStructurePath(Enu.StructureType.ApplicationLocalConfig, "", ""),
                "Palette", "/"c)
            If IO.Directory.Exists(folderPath) Then
                Dim di As New IO.DirectoryInfo(folderPath)
                Dim filesInfo = di.GetFiles("*.xml", IO.SearchOption.TopDirectoryOnly)
                For Each fileInfo As IO.FileInfo In filesInfo
                    If fileInfo.Name <> "BaseSite.xml" Then
                        Dim palette As New XmlDocument
                        palette.Load(fileInfo.FullName)
                        Dim pColors As New List(Of Color)
                        For Each el As XmlNode In palette.GetElementsByTagName("color")
                            pColors.Add(ColorTranslator.FromHtml(el.InnerText))
                        Next
                        Dim bi As New BarCheckItem With {
                            .CloseSubMenuOnClick = False,
                            .Tag = pColors
                        }
                        If [oF] = 0 Then
                            bi.Checked = True
                        End If
                        ' The caption is the "name" attribute of the first "palette" element in
                        ' the file.
                        bi.Caption = palette.GetElementsByTagName("palette").Item(0).Attributes("name").Value
                        _GDDColorBSIPalette.AddItem(bi)
                        AddHandler bi.ItemClick, AddressOf SelectItemPalette
                        [oF] += 1
                    End If
                Next
            End If
            _GDDColorBSIPalette.EndUpdate()
        End Sub

        ''' <summary>
        ''' Refills gallery group 1 from the checked palette item. Its Tag is cast to List(Of
        ''' Color), so the item must come from LoadGDDColorBSIPalette.
        ''' </summary>
        Private Shared Sub LoadSelectedPalette()
            _GDDColor.BeginUpdate()
            For Each link As BarItemLink In _GDDColorBSIPalette.ItemLinks
                Dim bli As BarCheckItem = DirectCast(link.Item, BarCheckItem)
                If bli.Checked Then
                    _GDDColor.Gallery.Groups(1).Caption = My.Resources.Text.Control._0063 & " : " & bli.Caption
                    _GDDColor.Gallery.Groups(1).Items.Clear()
                    For Each c As Color In DirectCast(bli.Tag, List(Of Color))
                        ' A Color Tag marks a plain color. GDDColor_GalleryItemClick uses the
                        ' Tag's type to tell these apart from site palette entries and edit slots.
                        Dim gi As New GalleryItem With {.Tag = c}
                        gi.Image = GetItemImage(c, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
                        gi.HoverImage = GetItemImage(c, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
                        _GDDColor.Gallery.Groups(1).Items.Add(gi)
                    Next
                End If
            Next
            _GDDColor.EndUpdate()
        End Sub

        ''' <summary>
        ''' Fills group 0 with a fixed list of ten colors; each item's Tag is the Color itself.
        ''' </summary>
        Private Shared Sub LoadBaseColor()
            _GDDColor.BeginUpdate()
            Dim colors = New List(Of Color) From {
                ColorTranslator.FromHtml("#C00000"),
                ColorTranslator.FromHtml("#FF0000"),
                ColorTranslator.FromHtml("#FFC000"),
                ColorTranslator.FromHtml("#FFFF00"),
                ColorTranslator.FromHtml("#92D050"),
                ColorTranslator.FromHtml("#00B050"),
                ColorTranslator.FromHtml("#00B0F0"),
                ColorTranslator.FromHtml("#0070C0"),
                ColorTranslator.FromHtml("#002060"),
                ColorTranslator.FromHtml("#7030A0")
            }
            _GDDColor.Gallery.Groups(0).Items.Clear()
            For Each c As Color In colors
                Dim gi As New GalleryItem With {.Tag = c}
                gi.Image = GetItemImage(c, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
                gi.HoverImage = GetItemImage(c, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
                _GDDColor.Gallery.Groups(0).Items.Add(gi)
            Next
            _GDDColor.EndUpdate()
        End Sub

        ''' <summary>
        ''' Rebuilds group 2 from the site's palette file. The site colors come first, each tagged
        ''' with a SitePaletteItem that carries its position, followed by ten edit slots tagged with
        ''' the Integers 0 to 9. If the file is missing, the group is left untouched.
        ''' </summary>
        Friend Shared Sub LoadSitePalette()
            _GDDColor.BeginUpdate()
            Try
                Dim gi As GalleryItem
                Dim file = Path.GetStructurePath(Enu.StructureType.PaletteFile, GlobalConfiguration.LocalRootPath, "")
                If IO.File.Exists(file) Then
                    Dim palette As New XmlDocument
                    palette.Load(file)
                    _GDDColor.Gallery.Groups(2).Items.Clear()
                    Dim P As Integer = 0
                    For Each el As XmlNode In palette.GetElementsByTagName("color")
                        Dim c As Color = ColorTranslator.FromHtml(el.InnerText)
                        Dim paletteItem As New SitePaletteItem With {
                            .Color = c,
                             .Index = P
                            }
                        gi = New GalleryItem With {.Tag = paletteItem}
                        gi.Image = GetItemImage(c, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
                        gi.HoverImage = GetItemImage(c, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
                        _GDDColor.Gallery.Groups(2).Items.Add(gi)
                        P += 1
                    Next
                    ' Slot i refers to item i of group 2, which is the i-th site color, and to the
                    ' i-th "color" element in the file. For example, arming slot 3 and then
                    ' clicking a base color overwrites the fourth site color.
                    For i As Integer = 0 To 9
                        gi = New GalleryItem() With {
                            .Tag = i,
                            .Hint = My.Resources.Text.Control._0062,
                            .Image = My.Resources.Image.Common.Tube16,
                            .HoverImage = My.Resources.Image.Common.Tube32
                        }
                        _GDDColor.Gallery.Groups(2).Items.Add(gi)
                    Next
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
            _GDDColor.EndUpdate()
        End Sub

        ''' <summary>
        ''' Hosts the custom color picker inside the popup of the color text editor, sizing the
        ''' popup to the picker and fixing its size.
        ''' </summary>
        Private Shared Sub CreatePopUpColorPicker()
            _CtlColorPicker.Color = Color.White
            _PopUpColorPicker.Controls.Add(_CtlColorPicker)
            _PopUpColorPicker.Width = _CtlColorPicker.Width
            _PopUpColorPicker.Height = _CtlColorPicker.Height
            _PopUpColorPicker.AlwaysScrollActiveControlIntoView = False

            Dim ed = DirectCast(_GDDColorBEIColor.Edit, RepositoryItemPopupContainerEdit)
            ed.PopupControl = _PopUpColorPicker
            ed.PopupSizeable = False
            ed.ShowPopupCloseButton = False
        End Sub

        ''' <summary>
        ''' Reads the color currently applied by the activator's property (font, background or
        ''' border) across the selected elements. It stores the result in the activator's Tag as the
        ''' baseline for SaveResult, and draws it as the button glyph.
        ''' </summary>
        Friend Shared Sub StartSelect(activatorItem As BarButtonItem)
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            _MediaKey = CurrentFrmPageEdit.MediaKey
            ' The opacity slider is shown for style edits and hidden for text-range edits by
            ' StartSelectTextEdit.
            _GDDColorBEIOpacity.Visibility = BarItemVisibility.Always
            Dim previous As CssColor = Nothing
            For Each e In CurrentFrmPageEdit.Selected.Elements
                Dim current = GetStyleColorElement(activatorItem, _ZoneName, e)
                If previous IsNot Nothing AndAlso previous.Equals(current) Then
                    previous = New CssColor()
                    Exit For
                Else
                    previous = current
                End If
            Next
            activatorItem.Tag = previous
            ' The font-color button draws an "A" over its swatch and has its own empty-color
            ' image.
            If String.Equals(activatorItem.Name, "BBIElementTextFontColor") Then
                If previous.Color.IsEmpty Then
                    activatorItem.Glyph = My.Resources.Image.Common.EmptyColorFont
                Else
                    activatorItem.Glyph = GetItemImage(previous.Color, 16, 16, True)
                End If
            Else
                If previous.Color.IsEmpty Then
                    activatorItem.Glyph = My.Resources.Image.Common.EmptyColor
                Else
                    activatorItem.Glyph = GetItemImage(previous.Color, 16, 16, False)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Variant for a rich-text selection. It reads the selection's ForeColor instead of an
        ''' element style, and leaves _MediaKey as it was.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit(activatorItem As BarButtonItem)
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState

            _GDDColorBEIOpacity.Visibility = BarItemVisibility.Never

            Dim previous As New CssColor
            Dim previousColor = CurrentFrmPageEdit.Selected.TextEdit.ForeColor
            ' A numeric value is read as an OLE color, and 0 is shown as an empty color.
            If IsNumeric(previousColor) Then
                If CDbl(previousColor) = 0 Then
                    activatorItem.Glyph = My.Resources.Image.Common.EmptyColorFont
                Else
                    previous.Color = System.Drawing.ColorTranslator.FromOle(CInt(previousColor))
                    activatorItem.Glyph = GetItemImage(previous.Color, 16, 16, True)
                End If
            ElseIf previousColor IsNot Nothing AndAlso (previousColor.StartsWith("#") And previousColor.ToString.Length = 7) Then
                previous.ColorEx = previousColor
                activatorItem.Glyph = GetItemImage(previous.Color, 16, 16, True)
            ElseIf previousColor IsNot Nothing AndAlso previousColor.ToString.StartsWith("rgb") Then
                ' Strips "rgb(" or "rgba(", the closing parenthesis and all whitespace. For
                ' example, "rgba(255, 0, 0, 0.5)" becomes "255,0,0,0.5", and only the first three
                ' parts are used, giving red with the alpha ignored.
                Dim r As New Regex(
                    "(rgb|rgba)\(|\)|\s")
                Dim parts As Object() = r _
                    .Replace(previousColor, "") _
                    .Split(","c)
                If parts.Length >= 3 Then
                    previous.Color = Color.FromArgb(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)))
                    activatorItem.Glyph = GetItemImage(previous.Color, 16, 16, True)
                End If
            Else
                activatorItem.Glyph = My.Resources.Image.Common.EmptyColorFont
            End If
            ' The Tag is set on every branch, even when no color was recognized, so SaveResult
            ' always has a baseline.
            activatorItem.Tag = previous
        End Sub

        ''' <summary>
        ''' Maps the activator's Name to the CssColor it edits within the element's zone. Link zones
        ''' read the font color from their link styles for the Normal, Over and ActiveLink states.
        ''' Any unknown activator gets an empty CssColor.
        ''' </summary>
        Private Shared Function GetStyleColorElement(activatorItem As BarButtonItem, zoneName As String, element As ElementBase) As CssColor
            Dim toReturn As CssColor
            Dim zone As StylesZone = element.StylesSkin.GetZone(zoneName)
            Select Case activatorItem.Name
                Case "BBIElementTextFontColor"
                    If zone.Config.IsLink Then
                        Select Case _StyleState
                            Case WebElement.StylesManager.StylesZone.EnuStyleState.Normal
                                toReturn = zone.StylesLinks.NormalColor
                            Case WebElement.StylesManager.StylesZone.EnuStyleState.Over
                                toReturn = zone.StylesLinks.OverColor
                            Case WebElement.StylesManager.StylesZone.EnuStyleState.ActiveLink
                                toReturn = zone.StylesLinks.ActiveColor
                            Case Else
                                toReturn = zone.GetStyles(_MediaKey, _StyleState).Color
                        End Select
                    Else
                        toReturn = zone.GetStyles(_MediaKey, _StyleState).Color
                    End If
                Case "BBIElementBackgroundColor"
                    toReturn = zone.GetStyles(_MediaKey, _StyleState).Background.Color
                Case "BBIElementBorderColor"
                    toReturn = zone.GetStyles(_MediaKey, _StyleState).Border.Color
                Case Else
                    toReturn = New CssColor()
            End Select
            Return toReturn
        End Function

        ''' <summary>
        ''' Write-side counterpart of GetStyleColorElement. Setting the Normal link color also sets
        ''' the Visited color, and an unknown activator name writes nothing.
        ''' </summary>
        Private Shared Sub SetStyleColorElement(element As ElementBase, color As CssColor)
            Dim zone As StylesZone = element.StylesSkin.GetZone(_ZoneName)
            Select Case _ActivatorItem.Name
                Case "BBIElementTextFontColor"
                    If zone.Config.IsLink Then
                        Select Case _StyleState
                            Case WebElement.StylesManager.StylesZone.EnuStyleState.Normal
                                SetStyleLinkColor(
                                    New CssColor() {
                                        zone.StylesLinks.NormalColor,
                                        zone.StylesLinks.VisitedColor
                                    },
                                    color
                                )
                            Case WebElement.StylesManager.StylesZone.EnuStyleState.Over
                                SetStyleLinkColor(zone.StylesLinks.OverColor, color)
                            Case WebElement.StylesManager.StylesZone.EnuStyleState.ActiveLink
                                SetStyleLinkColor(zone.StylesLinks.ActiveColor, color)
                            Case Else
                                SetStyleColor(
                                    zone.GetStyles(_MediaKey, _StyleState).Color,
                                    color
                                )
                        End Select
                    Else
                        SetStyleColor(
                            zone.GetStyles(_MediaKey, _StyleState).Color,
                            color
                        )
                    End If
                Case "BBIElementBackgroundColor"
                    SetStyleColor(
                        zone.GetStyles(_MediaKey, _StyleState).Background.Color,
                        color
                    )
                Case "BBIElementBorderColor"
                    SetStyleColor(
                        zone.GetStyles(_MediaKey, _StyleState).Border.Color,
                        color
                    )
            End Select
        End Sub

        ''' <summary>
        ''' The Before snapshot must be taken before SetCss and the After snapshot after it, so that
        ''' both states of the change are recorded. The live update then refreshes the rendered
        ''' page.
        ''' </summary>
        Private Shared Sub SetStyleColor(item As CssColor, value As CssColor)
            CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.Before)
            item.SetCss(value.ToCss)
            CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, Enu.EnuSnapShootType.After)
            CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
        End Sub

        ''' <summary>
        ''' All link colors are written between a single pair of snapshots, so Normal and Visited
        ''' are recorded as one change.
        ''' </summary>
        Private Shared Sub SetStyleLinkColor(items() As CssColor, value As CssColor)
            CurrentFrmPageEdit.AddSnapShootSelectedStylesLinks(Enu.EnuSnapShootType.Before)
            Dim color = value.ToCss
            For i = 0 To items.Length - 1
                items(i).SetCss(color)
            Next
            CurrentFrmPageEdit.AddSnapShootSelectedStylesLinks(Enu.EnuSnapShootType.After)
            CurrentFrmPageEdit.LiveUpdateStylesLinksSelected()
        End Sub

        Private Shared Sub SetStyleLinkColor(item As CssColor, value As CssColor)
            SetStyleLinkColor(
                New CssColor() {
                        item
                    },
                value
            )
        End Sub

        <Description("Enregistre le resultat sur les éléments")>
        Private Shared Sub SaveResult()
            If Not _SelectedValue.Equals(_ActivatorItem.Tag) Then
                ' A text selection only takes the font color through an editor command; other
                ' activators, or no text range, go to the element styles.
                If CurrentFrmPageEdit.Selected.IsTextEditRange And String.Equals(_ActivatorItem.Name, "BBIElementTextFontColor") Then
                    If Not _SelectedValue.Equals(Color.Empty) Then
                        CurrentFrmPageEdit.Selected.TextEdit.ForeColor = _SelectedValue.ColorEx
                        CurrentFrmPageEdit.ToJS.ExecCommand("ForeColor", False, _SelectedValue.ColorEx, True)
                    Else
                        CurrentFrmPageEdit.Selected.TextEdit.ForeColor = String.Empty
                        ' An empty color is sent as "inherit", so the selection falls back to its
                        ' parent's color.
                        CurrentFrmPageEdit.ToJS.ExecCommand("ForeColor", False, "inherit", True)
                    End If
                    ' Re-reading the selection refreshes the Tag to the new color, so a later
                    ' SaveResult with the same value is skipped.
                    StartSelectTextEdit(_ActivatorItem)
                Else
                    For Each e In CurrentFrmPageEdit.Selected.Elements
                        SetStyleColorElement(e, _SelectedValue)
                    Next
                    ' StartSelect likewise refreshes the Tag and glyph from what was just written.
                    Call StartSelect(_ActivatorItem)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Tag of a site palette item in group 2, keeping its color together with its position in
        ''' the palette file.
        ''' </summary>
        Private Structure SitePaletteItem
            Dim Color As Color
            Dim Index As Integer
        End Structure

        ''' <summary>
        ''' Replaces site palette entry selectedIndex, both in the gallery and in the i-th "color"
        ''' element of the palette file, which is saved as an HTML color string.
        ''' </summary>
        Private Shared Sub UpdateSelectedEdit(newColor As Color, selectedIndex As Integer)
            Dim paletteItem As New SitePaletteItem With {
                .Color = newColor,
                .Index = selectedIndex
            }
            _GDDColor.BeginUpdate()
            _GDDColor.Gallery.Groups(2).Items(selectedIndex).Tag = paletteItem
            _GDDColor.Gallery.Groups(2).Items(selectedIndex).Image = GetItemImage(newColor, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
            _GDDColor.Gallery.Groups(2).Items(selectedIndex).HoverImage = GetItemImage(newColor, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
            _GDDColor.EndUpdate()
            Dim file = Path.GetStructurePath(Enu.StructureType.PaletteFile, GlobalConfiguration.LocalRootPath, "")
            If OEIO.File.Exists(file, True, True) = OESuccess.Yes Then
                Dim palette As New XmlDocument
                palette.Load(file)
                palette.GetElementsByTagName("color")(selectedIndex).InnerText = ColorTranslator.ToHtml(newColor)
                palette.Save(file)
            End If
        End Sub

        ''' <summary>
        ''' Redraws every site palette item from its own color, which removes the edit marker, and
        ''' unchecks every item in group 2, so no slot stays armed.
        ''' </summary>
        Private Shared Sub ClearSelectedEdit(baseGallery As BaseGallery)
            For Each gi As GalleryItem In baseGallery.Groups(2).Items
                If gi.Tag.GetType Is GetType(SitePaletteItem) Then
                    gi.Image = GetItemImage(DirectCast(gi.Tag, SitePaletteItem).Color, baseGallery.ImageSize.Width, baseGallery.ImageSize.Height, False)
                    gi.HoverImage = GetItemImage(DirectCast(gi.Tag, SitePaletteItem).Color, baseGallery.HoverImageSize.Width, baseGallery.HoverImageSize.Height, False)
                End If
                gi.Checked = False
            Next
        End Sub

        ''' <summary>
        ''' Returns the Integer Tag of the checked edit slot, or -1 when none is armed. Only slots
        ''' are checked by the gallery click handler.
        ''' </summary>
        Private Shared Function GetSelectedEditIndex(baseGallery As BaseGallery) As Integer
            For Each gi As GalleryItem In baseGallery.Groups(2).Items
                If gi.Checked And (gi.Tag.GetType Is GetType(Integer)) Then
                    Return gi.Tag
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Draws a swatch filled with the color and a one-pixel dark border. Width - 1 and height -
        ''' 1 keep the border inside the bitmap. When isFont is set, an "A" is drawn on top.
        ''' </summary>
        Friend Shared Function GetItemImage(color As Color, width As Integer, height As Integer, isFont As Boolean) As Bitmap
            Dim bmp = New Bitmap(width, height)
            Dim gr = Graphics.FromImage(bmp)
            Using br As Brush = New SolidBrush(color)
                gr.FillRectangle(br, 0, 0, width, height)
                Dim pen As New Pen(ColorTranslator.FromHtml("#333333"))
                gr.DrawRectangle(pen, 0, 0, width - 1, height - 1)
                If isFont Then
                    Try
                        gr.DrawString(
                            "A",
                            New Font(FontFamily.GenericMonospace, 12, FontStyle.Bold),
                            Brushes.Gray,
                            0, 0)
                    Catch
                    End Try
                End If
            End Using
            Return bmp
        End Function

        ''' <summary>
        ''' Screen color picker. It captures the whole monitor that contains the point (64, 64) of
        ''' the main form, then covers that monitor with an almost transparent, topmost, maximized
        ''' form. While the form is open, mouse moves preview the color under the cursor and a click
        ''' picks it.
        ''' </summary>
        Friend Shared Sub ActivatePipette()
            Try
                _GDDColor.HidePopup()

                Dim PipettePos As Point = CurrentFrmMain.PointToScreen(New Point(64, 64))
                Dim MainScreenResult As Boolean = False
                Dim SecondScreenResult As Boolean = False
                Dim ScreenBounds As Rectangle = Screen.PrimaryScreen.Bounds
                ' The primary screen is tested first. If a monitor is found in the loop, it is
                ' therefore a different one, and the cover form has to be positioned on it.
                If Not ScreenBounds.Contains(PipettePos) Then
                    For Each scr As Screen In Screen.AllScreens
                        ScreenBounds = scr.Bounds
                        If ScreenBounds.Contains(PipettePos) Then
                            SecondScreenResult = True
                            MainScreenResult = True
                            Exit For
                        End If
                    Next scr
                Else
                    MainScreenResult = True
                End If
                ' If no monitor contains the point, no capture is made.
                If Not MainScreenResult Then Exit Sub
                _SSOrigin = New Point(ScreenBounds.X, ScreenBounds.Y)
                _ScreenShot = New Bitmap(ScreenBounds.Width, ScreenBounds.Height, PixelFormat.Format32bppArgb)
                Graphics.FromImage(_ScreenShot).CopyFromScreen(ScreenBounds.X, ScreenBounds.Y, 0, 0, ScreenBounds.Size, CopyPixelOperation.SourceCopy)

                Dim PipetteForm As New Form
                PipetteForm.Opacity = 0.05
                PipetteForm.FormBorderStyle = FormBorderStyle.None
                If SecondScreenResult Then
                    ' The form is placed at the origin of the chosen monitor before being
                    ' maximized, so it maximizes on that monitor and not the primary one.
                    PipetteForm.StartPosition = FormStartPosition.Manual
                    PipetteForm.Location = New Point(CType(_SSOrigin, Size))
                End If
                PipetteForm.WindowState = FormWindowState.Maximized
                PipetteForm.TopMost = True
                PipetteForm.Cursor = Common.CurPipette
                AddHandler PipetteForm.MouseClick, AddressOf PipetteForm_MouseClick
                AddHandler PipetteForm.MouseMove, AddressOf PipetteForm_MouseMove
                ' Blocks until a click handler closes the form; the handlers are then detached so
                ' they do not pile up over repeated uses.
                PipetteForm.ShowDialog()
                RemoveHandler PipetteForm.MouseClick, AddressOf PipetteForm_MouseClick
                RemoveHandler PipetteForm.MouseMove, AddressOf PipetteForm_MouseMove
                CurrentFrmMain.BringToFront()
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            End Try
        End Sub

        Private Shared _ScreenShot As Bitmap = Nothing

        ''' <summary>
        ''' Previews the pixel under the cursor on the activator glyph without changing
        ''' _SelectedValue. Cursor positions are converted into bitmap coordinates; for example, a
        ''' monitor at X = 1920 and a cursor at screen (2000, 100) give pixel (80, 100).
        ''' </summary>
        Private Shared Sub PipetteForm_MouseMove(sender As Object, e As MouseEventArgs)
            Try
                Dim PipetteForm As Form = sender
                If _ScreenShot IsNot Nothing Then
                    Dim PipettePos As Point = PipetteForm.PointToScreen(New Point(e.X, e.Y))
                    PipettePos.X = PipettePos.X - _SSOrigin.X
                    PipettePos.Y = PipettePos.Y - _SSOrigin.Y
                    ' Positions outside the captured bitmap are ignored, so GetPixel never gets an
                    ' out-of-range point.
                    If PipettePos.X >= 0 AndAlso PipettePos.Y >= 0 AndAlso PipettePos.X < _ScreenShot.Width AndAlso PipettePos.Y < _ScreenShot.Height Then
                        Dim ColorPick As Color = _ScreenShot.GetPixel(PipettePos.X, PipettePos.Y)
                        _ActivatorItem.Glyph = GetItemImage(ColorPick, 16, 16, False)
                    End If
                End If
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' A left click inside the capture takes that pixel as the new color, applies it, and also
        ''' stores it in any armed edit slot. The form is then closed for any button, which ends
        ''' ShowDialog in ActivatePipette.
        ''' </summary>
        Private Shared Sub PipetteForm_MouseClick(sender As Object, e As MouseEventArgs)
            Dim PipetteForm As Form = sender
            Try
                PipetteForm.Cursor = Cursors.WaitCursor
                If e.Button = MouseButtons.Left Then
                    If _ScreenShot IsNot Nothing Then
                        Dim PipettePos As Point = PipetteForm.PointToScreen(New Point(e.X, e.Y))
                        PipettePos.X = PipettePos.X - _SSOrigin.X
                        PipettePos.Y = PipettePos.Y - _SSOrigin.Y
                        If PipettePos.X >= 0 AndAlso PipettePos.Y >= 0 AndAlso PipettePos.X < _ScreenShot.Width AndAlso PipettePos.Y < _ScreenShot.Height Then
                            Dim ColorPick As Color = _ScreenShot.GetPixel(PipettePos.X, PipettePos.Y)
                            ' The capture is released before applying the color and set to
                            ' Nothing, so any further mouse events skip it.
                            _ScreenShot.Dispose()
                            _ScreenShot = Nothing
                            _SelectedValue.Color = ColorPick
                            SaveResult()
                            SetSelectedEditColor()
                        End If
                    End If
                End If
            Catch ex As Exception
                PipetteForm.Close()
                OEBug.Capture(ex, True, True, "")
                Exit Sub
            End Try
            PipetteForm.Close()
        End Sub

        ''' <summary>
        ''' Starts an editing session. The working value comes from the activator's Tag through
        ''' Serialization.Clone, and the text box, picker and slider are synchronized to it. An
        ''' opacity of Nothing is shown as 100.
        ''' </summary>
        Private Shared Sub GDDColor_BeforePopup(sender As Object, e As CancelEventArgs)
            _ActivatorItem = _GDDColor.Activator.item
            _SelectedValue = Serialization.Clone(_ActivatorItem.Tag)
            _GDDColorBEIColor.EditValue = _SelectedValue.ColorEx
            _CtlColorPicker.Color = _SelectedValue.Color
            If _SelectedValue.Opacity IsNot Nothing Then
                _GDDColorBEIOpacity.EditValue = _SelectedValue.Opacity
            Else
                _GDDColorBEIOpacity.EditValue = 100
            End If
        End Sub

        ''' <summary>
        ''' Closing the drop-down commits the working value, then clears any armed edit slot.
        ''' </summary>
        Private Shared Sub GDDColor_CloseUp(sender As Object, e As EventArgs)
            SaveResult()
            ClearSelectedEdit(DirectCast(sender, GalleryDropDown).Gallery)
        End Sub

        ''' <summary>
        ''' An empty CssColor is applied, resetting the property to no color.
        ''' </summary>
        Private Shared Sub GDDColorBBIDefault_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            _SelectedValue = New CssColor()
            SaveResult()
        End Sub

        Private Shared Sub GDDColorBBIPipette_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            ActivatePipette()
        End Sub

        ''' <summary>
        ''' Closing the color editor popup stores the color in an armed slot if there is one;
        ''' otherwise it applies the color to the page.
        ''' </summary>
        Private Shared Sub GDDColorBEIColorEditor_Closed(sender As Object, e As ClosedEventArgs)
            If Not SetSelectedEditColor() Then
                SaveResult()
            End If
        End Sub

        ''' <summary>
        ''' There are three cases. Clicking an edit slot (Integer Tag) arms it and marks site color
        ''' i. Clicking a plain color while a slot is armed stores that color in the slot. Otherwise
        ''' the clicked color becomes the working value, and hiding the popup triggers CloseUp,
        ''' which saves it.
        ''' </summary>
        Private Shared Sub GDDColor_GalleryItemClick(sender As Object, e As GalleryItemClickEventArgs)
            If e.Item.Tag.GetType Is GetType(Integer) Then
                ClearSelectedEdit(e.Gallery)
                e.Item.Checked = True
                e.Gallery.Groups(2).Items(e.Item.Tag).Image = My.Resources.Image.Common.ColorEdit16
                e.Gallery.Groups(2).Items(e.Item.Tag).HoverImage = My.Resources.Image.Common.ColorEdit32
            Else
                Dim selectedEditIndex As Integer = GetSelectedEditIndex(e.Gallery)
                ClearSelectedEdit(e.Gallery)
                If selectedEditIndex > -1 Then
                    If e.Item.Tag.GetType Is GetType(Color) Then
                        UpdateSelectedEdit(e.Item.Tag, selectedEditIndex)
                    End If
                Else
                    If e.Item.Tag.GetType Is GetType(Color) Then
                        _SelectedValue.Color = e.Item.Tag
                    End If
                    If e.Item.Tag.GetType Is GetType(SitePaletteItem) Then
                        _SelectedValue.Color = DirectCast(e.Item.Tag, SitePaletteItem).Color
                    End If
                    _GDDColor.HidePopup()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Makes the palette items behave like radio buttons, then reloads group 1 from the newly
        ''' checked palette.
        ''' </summary>
        Private Shared Sub SelectItemPalette(sender As Object, e As ItemClickEventArgs)
            For Each link As BarItemLink In _GDDColorBSIPalette.ItemLinks
                DirectCast(link.Item, BarCheckItem).Checked = False
            Next
            DirectCast(e.Item, BarCheckItem).Checked = True
            LoadSelectedPalette()
        End Sub

        ''' <summary>
        ''' Only non-empty text that differs from the current value is parsed. Text that the ColorEx
        ''' setter rejects raises an exception that is reported in a message box, and the working
        ''' value keeps its previous color.
        ''' </summary>
        Private Shared Sub GDDColorBEIColor_EditValueChanged(sender As Object, e As EventArgs)
            If Not Equals(_GDDColorBEIColor.EditValue, _SelectedValue.ColorEx) AndAlso Not String.IsNullOrEmpty(_GDDColorBEIColor.EditValue.ToString) Then
                Try
                    _SelectedValue.ColorEx = _GDDColorBEIColor.EditValue.ToString
                    SetSelectedEditColor()
                Catch ex As Exception
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0052, Modules.ModMsgBox.MsgBoxType.Critique, "")
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Keeps the text box and picker in step with the working value. Setting EditValue raises
        ''' GDDColorBEIColor_EditValueChanged, whose equality test stops it from parsing the value
        ''' again. The save flag chooses between applying the color now and waiting for the popup to
        ''' close.
        ''' </summary>
        Private Shared Sub CtlColorPicker_ColorChanged(color As Color, save As Boolean)
            _SelectedValue.Color = color
            _GDDColorBEIColor.EditValue = _SelectedValue.ColorEx
            _CtlColorPicker.Color = _SelectedValue.Color
            If save Then
                SaveResult()
            End If
        End Sub

    End Class

End Namespace
