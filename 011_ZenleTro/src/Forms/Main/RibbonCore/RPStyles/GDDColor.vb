' Drives the ribbon colour drop-down gallery that sets text, background or border colours on the
' elements selected in the page editor. StartSelect or StartSelectTextEdit stores the current
' colour in the activator button's Tag and records the zone, style state and media key. Opening
' the drop-down loads that Tag into _SelectedValue, which the gallery, hex editor, colour picker,
' pipette and opacity track bar all change. SaveResult writes _SelectedValue back to the elements
' or the text-edit range, then re-runs the start routine to refresh the Tag and glyph. Gallery
' group 0 holds fixed base colours, group 1 the palette chosen in the palette menu, and group 2
' the site palette, whose slots can be rewritten and saved to its XML file.
Imports zenleTro.Modules
Imports zenleTro.Tools.Common
Imports zenleTro.Tools.Enu
Imports zenleTro.Tools.IO
Imports DevExpress.XtraBars.Ribbon.Gallery
Imports DevExpress.XtraBars.Ribbon
Imports zenleTro.Tools
Imports DevExpress.XtraBars
Imports System.ComponentModel
Imports DevExpress.XtraEditors.Repository
Imports System.Drawing.Imaging
Imports DevExpress.XtraEditors.Controls
Imports System.Runtime.InteropServices
Imports ZenleTro.My.Resources
Imports DevExpress.Utils
Imports zenleTro.OEGUI
Imports DevExpress.XtraEditors
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace Forms.Main.RibbonCore.RPStyles
Partial Friend NotInheritable Class GDDColor

    ''' <summary>
    ''' Shared initializers read these controls from CurrentFrmMain when the class is first touched,
    ''' so the main form must already exist by then; every later member works on these cached
    ''' references.
    ''' </summary>
    Private Shared _GDDColor As GalleryDropDown = CurrentFrmMain.GDDColor
    Private Shared _GDDColorBSIPalette As BarSubItem = CurrentFrmMain.GDDColorBSIPalette
    Private Shared _GDDColorBEIColor As BarEditItem = CurrentFrmMain.GDDColorBEIColor
    Private Shared _GDDColorBBIDefault As BarButtonItem = CurrentFrmMain.GDDColorBBIDefault
    Private Shared _GDDColorBEIColorEditor As RepositoryItemPopupContainerEdit = CurrentFrmMain.GDDColorBEIColorEditor
    Private Shared _GDDColorBBIPipette As BarButtonItem = CurrentFrmMain.GDDColorBBIPipette
    Private Shared _GDDColorBEIOpacityEditor As RepositoryItemTrackBar = CurrentFrmMain.GDDColorBEIOpacityEditor
    Private Shared _GDDColorBEIOpacity As BarEditItem = CurrentFrmMain.GDDColorBEIOpacity
    ''' <summary>
    ''' Debounce timer for the opacity track bar: each change restarts it, and only its Tick applies
    ''' the value; Init sets its interval.
    ''' </summary>
    Private Shared _OpacityBuffer As New Timer
    Private Shared _PopUpColorPicker As New PopupContainerControl()
    Private Shared _CtlColorPicker As New Controls.CtlColorPicker()
    ''' <summary>
    ''' Screen capture used by the pipette; the pipette handlers read it and dispose it once a pixel
    ''' has been picked.
    ''' </summary>
    Private Shared _ScreenShot As Bitmap = Nothing

    ''' <summary>
    ''' Zone, style state and media key captured by the start routines and reused by the setters
    ''' below, so a start routine must run before any save.
    ''' </summary>
    Private Shared _ZoneName As String
    Private Shared _StyleState As StylesZone.EnuStyleState
    Private Shared _MediaKey As String
    ''' <summary>
    ''' Working colour edited while the drop-down is open; SaveResult compares it with the
    ''' activator's Tag to decide whether anything changed.
    ''' </summary>
    Private Shared _SelectedValue As CssColor

    Public Shared ReadOnly Property SelectedValue As CssColor
        Get
            Return _SelectedValue
        End Get
    End Property

    ''' <summary>
    ''' Ribbon button that opened the drop-down; its Name selects which CSS colour is edited and its
    ''' Tag holds the colour read from the selection.
    ''' </summary>
    Private Shared _ActivatorItem As BarButtonItem

    ''' <summary>
    ''' Screen position of the screenshot's top-left corner, subtracted from cursor screen
    ''' coordinates to get bitmap coordinates.
    ''' </summary>
    Private Shared _SSOrigin As Point


    ''' <summary>
    ''' Tag of a site-palette swatch in gallery group 2; Index is its position in that group and
    ''' among the palette file's color nodes.
    ''' </summary>
    Private Structure SitePaletteItem

        Public Color As Color
        Public Index As Integer

    End Structure

    ''' <summary>
    ''' Wires every handler once; calling it twice would attach each handler twice and run saves
    ''' twice.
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
    ''' Applies a committed track-bar value straight away, alongside the timer path used while the
    ''' value is still changing.
    ''' </summary>
    Private Shared Sub GDDColorBEIOpacity_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        _SelectedValue.Opacity = _GDDColorBEIOpacity.EditValue
        SaveResult()
    End Sub

    ''' <summary>
    ''' Restarting the timer on every change means only a value that stays put for the full interval
    ''' reaches the elements, instead of one save per drag step.
    ''' </summary>
    Private Shared Sub GDDColorBEIOpacityEditor_EditValueChanging(ByVal sender As Object, ByVal e As ChangingEventArgs)
        _OpacityBuffer.Stop()
        _OpacityBuffer.Tag = e.NewValue
        _OpacityBuffer.Start()
    End Sub


    Private Shared Sub OpacityBuffer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        _OpacityBuffer.Stop()
        ' The pending value travels in the timer's Tag because the Tick event carries no data.
        _SelectedValue.Opacity = _OpacityBuffer.Tag
        SaveResult()

    End Sub

    ''' <summary>
    ''' Order matters: the palette menu must be filled before LoadSelectedPalette, which reads its
    ''' checked item. The gallery is kept visible so its items stay on screen inside the drop-down.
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
    ''' When a site-palette slot is in edit mode, writes the current colour into that slot and
    ''' returns True; otherwise only clears edit marks and falls through, returning False by
    ''' default, so the caller saves to the elements instead.
    ''' </summary>
    Private Shared Function SetSelectedEditColor() As Boolean
        Dim selIndex As Integer = GetSelectedEditIndex(_GDDColor.Gallery)
        ClearSelectedEdit(_GDDColor.Gallery)
        If selIndex > -1 Then
            UpdateSelectedEdit(_SelectedValue.Color, selIndex)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Builds one check item per palette XML file in the local config's Palette folder, storing its
    ''' parsed colours in the Tag; the first file loaded starts checked.
    ''' </summary>
    Private Shared Sub LoadGDDColorBSIPalette()
        _GDDColorBSIPalette.BeginUpdate()
        CurrentFrmMain.ClearAllItemInBarSubItem(_GDDColorBSIPalette)
        Dim i As Integer
        Dim colThemePath As String = CombinePath(GetStructurePath(StructureType.ApplicationLocalConfig, "", ""), "Palette", "/"c)
        If System.IO.Directory.Exists(colThemePath) Then
            Dim di As New System.IO.DirectoryInfo(colThemePath)
            For Each fiPalette As System.IO.FileInfo In di.GetFiles("*.xml", System.IO.SearchOption.TopDirectoryOnly)
                ' BaseSite.xml is skipped here, so it never appears as a selectable palette.
                If fiPalette.Name = "BaseSite.xml" Then Continue For

                Dim xpaPalette As New Xml.XmlDocument
                xpaPalette.Load(fiPalette.FullName)
                Dim thePalette As New List(Of System.Drawing.Color)
                For Each colorCode As Xml.XmlNode In xpaPalette.GetElementsByTagName("color")
                    ' Each color node's text must be in a form ColorTranslator.FromHtml accepts;
                    ' one that is not raises out of the loop, and this method has no handler for
                    ' it.
                    thePalette.Add(ColorTranslator.FromHtml(colorCode.InnerText))
                Next
                Dim bciPalette As New BarCheckItem
                ' Keeps the palette submenu open after a click so the user can compare palettes.
                bciPalette.CloseSubMenuOnClick = False
                bciPalette.Tag = thePalette
                If i = 0 Then
                    bciPalette.Checked = True
                End If
                ' The caption comes from the name attribute of the first palette element in the
                ' file.
                bciPalette.Caption = xpaPalette.GetElementsByTagName("palette").Item(0).Attributes("name").Value
                _GDDColorBSIPalette.AddItem(bciPalette)
                AddHandler bciPalette.ItemClick, AddressOf SelectItemPalette
                i = i + 1
            Next

        End If
        _GDDColorBSIPalette.EndUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds gallery group 1 from the palette whose check item is ticked; if none is ticked,
    ''' group 1 keeps its previous contents and caption.
    ''' </summary>
    Private Shared Sub LoadSelectedPalette()
        _GDDColor.BeginUpdate()
        For Each bliPalette As BarItemLink In _GDDColorBSIPalette.ItemLinks
            Dim bciPalette As BarCheckItem = bliPalette.Item
            If bciPalette.Checked Then
                _GDDColor.Gallery.Groups(1).Caption = My.Resources.Text.Control._0063 & " : " & bciPalette.Caption
                _GDDColor.Gallery.Groups(1).Items.Clear()
                For Each pCol As System.Drawing.Color In CType(bciPalette.Tag, List(Of System.Drawing.Color))
                    Dim gltColor1 As New GalleryItem
                    gltColor1.Tag = pCol
                    ' Each swatch gets one bitmap at the normal size and a larger one for hover,
                    ' using the gallery's two configured sizes.
                    gltColor1.Image = GetItemImage(pCol, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
                    gltColor1.HoverImage = GetItemImage(pCol, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
                    _GDDColor.Gallery.Groups(1).Items.Add(gltColor1)
                Next
            End If
        Next
        _GDDColor.EndUpdate()
    End Sub

    ''' <summary>
    ''' Group 0 is filled from ten fixed hex codes; its Color tags let a click either pick the
    ''' colour or copy it into a site-palette slot.
    ''' </summary>
    Private Shared Sub LoadBaseColor()
        _GDDColor.BeginUpdate()
        Dim sysBaseCol As New List(Of System.Drawing.Color)
        sysBaseCol.Add(ColorTranslator.FromHtml("#C00000"))
        sysBaseCol.Add(ColorTranslator.FromHtml("#FF0000"))
        sysBaseCol.Add(ColorTranslator.FromHtml("#FFC000"))
        sysBaseCol.Add(ColorTranslator.FromHtml("#FFFF00"))
        sysBaseCol.Add(ColorTranslator.FromHtml("#92D050"))
        sysBaseCol.Add(ColorTranslator.FromHtml("#00B050"))
        sysBaseCol.Add(ColorTranslator.FromHtml("#00B0F0"))
        sysBaseCol.Add(ColorTranslator.FromHtml("#0070C0"))
        sysBaseCol.Add(ColorTranslator.FromHtml("#002060"))
        sysBaseCol.Add(ColorTranslator.FromHtml("#7030A0"))

        _GDDColor.Gallery.Groups(0).Items.Clear()
        For Each bCol As System.Drawing.Color In sysBaseCol
            Dim glt As New GalleryItem
            glt.Tag = bCol
            glt.Image = GetItemImage(bCol, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
            glt.HoverImage = GetItemImage(bCol, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
            _GDDColor.Gallery.Groups(0).Items.Add(glt)
        Next
        _GDDColor.EndUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds group 2 from the site palette file: one SitePaletteItem swatch per color node, then
    ''' ten edit buttons tagged 0 to 9. If the file is missing, group 2 is left untouched.
    ''' </summary>
    Friend Shared Sub LoadSitePalette()
        _GDDColor.BeginUpdate()
        Try
            Dim pFilePath As String = GetStructurePath(StructureType.PaletteFile, LocalRootPath, "")
            If System.IO.File.Exists(pFilePath) Then
                Dim xLt As GalleryItem
                Dim pIt As Integer
                Dim xpLt As New Xml.XmlDocument
                xpLt.Load(pFilePath)
                _GDDColor.Gallery.Groups(2).Items.Clear()
                For Each xNode As Xml.XmlNode In xpLt.GetElementsByTagName("color")
                    Dim c As System.Drawing.Color = ColorTranslator.FromHtml(xNode.InnerText)
                    Dim sPI As New SitePaletteItem
                    sPI.Color = c
                    ' pIt counts nodes as they are read, so each swatch's Index matches its
                    ' position in the group and the file.
                    sPI.Index = pIt
                    xLt = New GalleryItem
                    xLt.Tag = sPI
                    xLt.Image = GetItemImage(c, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
                    xLt.HoverImage = GetItemImage(c, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
                    _GDDColor.Gallery.Groups(2).Items.Add(xLt)
                    pIt = pIt + 1
                Next
                ' Edit buttons are tagged with a plain Integer; the click handler treats that
                ' number as the index of the swatch in group 2 it puts into edit mode, e.g. tag 3
                ' targets the fourth swatch.
                For i As Integer = 0 To 9
                    xLt = New GalleryItem
                    xLt.Tag = i
                    xLt.Hint = My.Resources.Text.Control._0062
                    xLt.Image = Image.Common.Tube16
                    xLt.HoverImage = Image.Common.Tube32
                    _GDDColor.Gallery.Groups(2).Items.Add(xLt)
                Next
            End If
        Catch ex As Exception
            ' Load errors are handed to OEBug; EndUpdate sits outside the Try so the gallery
            ' update is always closed.
            OEBug.Capture(ex, True, True, "")
        End Try
        _GDDColor.EndUpdate()
    End Sub

    ''' <summary>
    ''' Hosts the colour picker control in a fixed-size popup sized to the picker and attaches it to
    ''' the hex colour edit item's dropdown.
    ''' </summary>
    Private Shared Sub CreatePopUpColorPicker()
        _CtlColorPicker.Color = System.Drawing.Color.White
        _PopUpColorPicker.Controls.Add(_CtlColorPicker)
        _PopUpColorPicker.Width = _CtlColorPicker.Width
        _PopUpColorPicker.Height = _CtlColorPicker.Height
        _PopUpColorPicker.AlwaysScrollActiveControlIntoView = False
        With CType(_GDDColorBEIColor.Edit, RepositoryItemPopupContainerEdit)
            .PopupControl = _PopUpColorPicker
            .PopupSizeable = False
            .ShowPopupCloseButton = False
        End With
    End Sub


    ''' <summary>
    ''' Captures the selection's zone, state and media key, reads the colour for this button from
    ''' each selected element, and stores the result in the button's Tag with a matching glyph.
    ''' </summary>
    Friend Shared Sub StartSelect(ByVal activatorItem As BarButtonItem)
        _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
        _StyleState = CurrentFrmPageEdit.Selected.StyleState
        _MediaKey = CurrentFrmPageEdit.MediaKey
        _GDDColorBEIOpacity.Visibility = BarItemVisibility.Always
        Dim lastColor As CssColor = Nothing
        For Each e As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
            Dim curColor As CssColor = GetStyleColorElement(activatorItem, _ZoneName, e)
            ' Each element's colour is compared with the one before it; if two in a row are equal,
            ' the loop stops and the Tag gets a new empty CssColor, otherwise the last element's
            ' colour is kept.
            If lastColor IsNot Nothing AndAlso lastColor.Equals(curColor) Then
                lastColor = New CssColor
                Exit For
            Else
                lastColor = curColor
            End If
        Next
        activatorItem.Tag = lastColor
        ' The font colour button shows its swatch with an "A" drawn over it; the other buttons
        ' show a plain swatch or an empty-colour icon.
        If String.Equals(activatorItem.Name, "BBIElementTextFontColor") Then
            If lastColor.Color.IsEmpty Then
                activatorItem.Glyph = Image.Common.EmptyColorFont
            Else
                activatorItem.Glyph = GetItemImage(lastColor.Color, 16, 16, True)
            End If
        Else
            If lastColor.Color.IsEmpty Then
                activatorItem.Glyph = Image.Common.EmptyColor
            Else
                activatorItem.Glyph = GetItemImage(lastColor.Color, 16, 16, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Text-edit variant: parses the range's ForeColor string into a CssColor for the Tag and hides
    ''' opacity, which this path does not apply.
    ''' </summary>
    Friend Shared Sub StartSelectTextEdit(ByVal activatorItem As BarButtonItem)
        _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
        _StyleState = CurrentFrmPageEdit.Selected.StyleState
        _GDDColorBEIOpacity.Visibility = BarItemVisibility.Never
        Dim SelectedColor As New CssColor
        Dim sCol As String = CurrentFrmPageEdit.Selected.TextEdit.ForeColor
        ' A numeric string is read as an OLE colour; 0 shows the empty font icon and leaves the
        ' Tag as an empty CssColor.
        If IsNumeric(sCol) Then
            If CDbl(sCol) = 0 Then
                activatorItem.Glyph = Image.Common.EmptyColorFont
            Else
                SelectedColor.Color = ColorTranslator.FromOle(CInt(sCol))
                activatorItem.Glyph = GetItemImage(SelectedColor.Color, 16, 16, True)
            End If
        ElseIf sCol.StartsWith("#") And sCol.ToString.Length = 7 Then
            SelectedColor.ColorEx = sCol
            activatorItem.Glyph = GetItemImage(SelectedColor.Color, 16, 16, True)
        ElseIf sCol.ToString.StartsWith("rgb") Then
            ' Removes the "rgb(" or "rgba(" prefix, the closing parenthesis and whitespace, e.g.
            ' "rgba(10, 20, 30, 0.5)" becomes "10,20,30,0.5"; only the first three parts are used,
            ' so alpha is dropped.
            Dim regex As New System.Text.RegularExpressions.Regex("(rgb|rgba)\(|\)|\s")
            Dim rbccol As String = regex.Replace(sCol, "")
            Dim xcol() = rbccol.Split(","c)
            If xcol.Length >= 3 Then
                SelectedColor.Color = System.Drawing.Color.FromArgb(xcol(0), xcol(1), xcol(2))
                activatorItem.Glyph = GetItemImage(SelectedColor.Color, 16, 16, True)
            End If
        Else
            activatorItem.Glyph = Image.Common.EmptyColorFont
        End If
        activatorItem.Tag = SelectedColor
    End Sub


    ''' <summary>
    ''' Picks which CSS colour to read from the element's zone by the button Name. Link zones read
    ''' the dedicated link colours for Normal, Over and ActiveLink, and every other state falls back
    ''' to the regular style colour. Unknown names return an empty CssColor.
    ''' </summary>
    Private Shared Function GetStyleColorElement(ByVal activatorItem As BarButtonItem, ByVal zoneName As String, ByVal element As ElementBase) As CssColor
        Dim sz As StylesZone = element.StylesSkin.GetZone(zoneName)
        Select Case CStr(activatorItem.Name)
            Case "BBIElementTextFontColor"
                If sz.Config.IsLink Then
                    Select Case _StyleState
                        Case WebElement.StylesManager.StylesZone.EnuStyleState.Normal
                            Return sz.StylesLinks.NormalColor
                        Case WebElement.StylesManager.StylesZone.EnuStyleState.Over
                            Return sz.StylesLinks.OverColor
                        Case WebElement.StylesManager.StylesZone.EnuStyleState.ActiveLink
                            Return sz.StylesLinks.ActiveColor
                        Case Else
                            Return sz.GetStyles(_MediaKey, _StyleState).Color
                    End Select
                Else
                    Return sz.GetStyles(_MediaKey, _StyleState).Color
                End If
            Case "BBIElementBackgroundColor"
                Return sz.GetStyles(_MediaKey, _StyleState).Background.Color
            Case "BBIElementBorderColor"
                Return sz.GetStyles(_MediaKey, _StyleState).Border.Color
        End Select
        Return New CssColor
    End Function

    ''' <summary>
    ''' Write-side counterpart of GetStyleColorElement, using the zone and state captured by the
    ''' last start routine.
    ''' </summary>
    Private Shared Sub SetStyleColorElement(ByVal element As ElementBase, ByVal color As CssColor)
        Dim sz As StylesZone = element.StylesSkin.GetZone(_ZoneName)
        Select Case CStr(_ActivatorItem.Name)
            Case "BBIElementTextFontColor"
                If sz.Config.IsLink Then
                    Select Case _StyleState
                        Case WebElement.StylesManager.StylesZone.EnuStyleState.Normal
                            ' In the Normal state the link and visited colours are written
                            ' together, so both stay the same.
                            SetStyleLinkColor(New CssColor() {sz.StylesLinks.NormalColor, sz.StylesLinks.VisitedColor}, color)
                        Case WebElement.StylesManager.StylesZone.EnuStyleState.Over
                            SetStyleLinkColor(sz.StylesLinks.OverColor, color)
                        Case WebElement.StylesManager.StylesZone.EnuStyleState.ActiveLink
                            SetStyleLinkColor(sz.StylesLinks.ActiveColor, color)
                        Case Else
                            SetStyleColor(sz.GetStyles(_MediaKey, _StyleState).Color, color)
                    End Select
                Else
                    SetStyleColor(sz.GetStyles(_MediaKey, _StyleState).Color, color)
                End If
            Case "BBIElementBackgroundColor"
                SetStyleColor(sz.GetStyles(_MediaKey, _StyleState).Background.Color, color)
            Case "BBIElementBorderColor"
                SetStyleColor(sz.GetStyles(_MediaKey, _StyleState).Border.Color, color)
        End Select
    End Sub

    ''' <summary>
    ''' Records a Before and an After snapshot of the selected styles around the change, then
    ''' refreshes the live page.
    ''' </summary>
    Private Shared Sub SetStyleColor(ByVal item As CssColor, ByVal value As CssColor)
        CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.Before)
        item.SetCss(value.ToCss)
        CurrentFrmPageEdit.AddSnapShootSelectedStyles(_ZoneName, _StyleState, _MediaKey, EnuSnapShootType.After)
        CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
    End Sub

    ''' <summary>
    ''' Converts the value to CSS once and applies the same text to every target, bracketed by
    ''' link-style snapshots.
    ''' </summary>
    Private Shared Sub SetStyleLinkColor(ByVal items() As CssColor, ByVal value As CssColor)
        CurrentFrmPageEdit.AddSnapShootSelectedStylesLinks(EnuSnapShootType.Before)
        Dim css As String = value.ToCss
        For i As Integer = 0 To items.Length - 1
            items(i).SetCss(css)
        Next
        CurrentFrmPageEdit.AddSnapShootSelectedStylesLinks(EnuSnapShootType.After)
        CurrentFrmPageEdit.LiveUpdateStylesLinksSelected()
    End Sub

    Private Shared Sub SetStyleLinkColor(ByVal item As CssColor, ByVal value As CssColor)
        SetStyleLinkColor(New CssColor() {item}, value)
    End Sub


    <Description("Enregistre le resultat sur les éléments")> _
    Private Shared Sub SaveResult()
        ' Skips work when nothing changed since the last start routine; the start routine re-run
        ' at the end refreshes the Tag, so a repeated save with the same colour also exits here.
        If _SelectedValue.Equals(_ActivatorItem.Tag) Then Exit Sub
        ' A text-edit range edited with the font colour button is coloured through the editor's
        ' ForeColor command instead of element styles.
        If CurrentFrmPageEdit.Selected.IsTextEditRange And String.Equals(_ActivatorItem.Name, "BBIElementTextFontColor") Then
            If Not _SelectedValue.Equals(Color.Empty) Then
                CurrentFrmPageEdit.Selected.TextEdit.ForeColor = _SelectedValue.ColorEx
                CurrentFrmPageEdit.ToJS.ExecCommand("ForeColor", False, _SelectedValue.ColorEx, True)
            Else
                CurrentFrmPageEdit.Selected.TextEdit.ForeColor = String.Empty
                ' An empty value clears the stored ForeColor and sends "inherit" so the text takes
                ' its parent's colour again.
                CurrentFrmPageEdit.ToJS.ExecCommand("ForeColor", False, "inherit", True)
            End If

            StartSelectTextEdit(_ActivatorItem)
        Else
            For Each element As ElementBase In CurrentFrmPageEdit.Selected.Elements
                SetStyleColorElement(element, _SelectedValue)
            Next
            StartSelect(_ActivatorItem)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites one site-palette slot: its tag and both swatch images in group 2, then the color
    ''' node at the same index in the palette file, which is loaded and saved whole on each call.
    ''' </summary>
    Private Shared Sub UpdateSelectedEdit(ByVal newColor As System.Drawing.Color, ByVal selectedIndex As Integer)
        Dim sPI As New SitePaletteItem
        sPI.Color = newColor
        sPI.Index = selectedIndex
        _GDDColor.BeginUpdate()
        _GDDColor.Gallery.Groups(2).Items(selectedIndex).Tag = sPI
        _GDDColor.Gallery.Groups(2).Items(selectedIndex).Image = GetItemImage(newColor, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
        _GDDColor.Gallery.Groups(2).Items(selectedIndex).HoverImage = GetItemImage(newColor, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
        _GDDColor.EndUpdate()
        Dim pFilePath As String = GetStructurePath(StructureType.PaletteFile, LocalRootPath, "")
        If OEIO.File.Exists(pFilePath, True, True) = OESuccess.Yes Then
            Dim xpLt As New Xml.XmlDocument
            xpLt.Load(pFilePath)

            ' The node index matches the slot index because LoadSitePalette builds group 2 in node
            ' order.
            xpLt.GetElementsByTagName("color")(selectedIndex).InnerText = ColorTranslator.ToHtml(newColor)
            xpLt.Save(pFilePath)
        End If
    End Sub


    ''' <summary>
    ''' Leaves edit mode: swatches get their colour images back in place of the edit icon, and every
    ''' item in group 2 is unchecked.
    ''' </summary>
    Private Shared Sub ClearSelectedEdit(ByVal baseGallery As BaseGallery)
        For Each xLt As GalleryItem In baseGallery.Groups(2).Items
            If xLt.Tag.GetType Is GetType(SitePaletteItem) Then
                Dim sPI As SitePaletteItem = xLt.Tag
                xLt.Image = GetItemImage(sPI.Color, baseGallery.ImageSize.Width, baseGallery.ImageSize.Height, False)
                xLt.HoverImage = GetItemImage(sPI.Color, baseGallery.HoverImageSize.Width, baseGallery.HoverImageSize.Height, False)
            End If
            xLt.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Returns the tag of the checked edit button, which is the slot being edited, or -1 when none
    ''' is checked.
    ''' </summary>
    Private Shared Function GetSelectedEditIndex(ByVal baseGallery As BaseGallery) As Integer
        For Each xLt As GalleryItem In baseGallery.Groups(2).Items
            If xLt.Checked And xLt.Tag.GetType Is GetType(Integer) Then
                Return CType(xLt.Tag, Integer)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Draws a swatch filled with the colour and a one-pixel frame; the frame uses width-1 and
    ''' height-1 because DrawRectangle includes its far edge. With isFont an "A" is drawn on top,
    ''' and drawing errors there are ignored.
    ''' </summary>
    Friend Shared Function GetItemImage(ByVal color As System.Drawing.Color, ByVal width As Integer, ByVal height As Integer, ByVal isFont As Boolean) As Bitmap
        Dim bmp As New Bitmap(width, height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Using br As Brush = New SolidBrush(color)
            g.FillRectangle(br, 0, 0, width, height)
            Dim p As New Pen(ColorTranslator.FromHtml("#333333"))
            g.DrawRectangle(p, 0, 0, width - 1, height - 1)
            Try
                If isFont Then
                    g.DrawString("A", New Font(FontFamily.GenericMonospace, 12, FontStyle.Bold), Brushes.Gray, 0, 0)
                End If
            Catch
            End Try
        End Using
        Return bmp
    End Function


    ''' <summary>
    ''' Live pipette preview: shows the pixel under the cursor in the activator's glyph without
    ''' saving anything.
    ''' </summary>
    Private Shared Sub PipetteForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            Dim frm As Form = CType(sender, Form)
            If _ScreenShot IsNot Nothing Then
                ' Client point to screen point, minus the capture origin, gives bitmap
                ' coordinates, e.g. screen (130, 70) with origin (100, 50) reads pixel (30, 20);
                ' points outside the capture are ignored.
                Dim p As Point = frm.PointToScreen(New Point(e.X, e.Y))
                p.X = p.X - _SSOrigin.X
                p.Y = p.Y - _SSOrigin.Y
                If p.X >= 0 AndAlso p.Y >= 0 AndAlso p.X < _ScreenShot.Width AndAlso p.Y < _ScreenShot.Height Then
                    Dim pixColor As System.Drawing.Color = _ScreenShot.GetPixel(p.X, p.Y)
                    _ActivatorItem.Glyph = GetItemImage(pixColor, 16, 16, False)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A left click inside the capture takes that pixel as the colour, saves it to the selection
    ''' and, if a site slot is in edit mode, to that slot too; the pipette form closes on every
    ''' path.
    ''' </summary>
    Private Shared Sub PipetteForm_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim frm As Form = CType(sender, Form)
        Try
            frm.Cursor = Cursors.WaitCursor
            If e.Button = MouseButtons.Left AndAlso _ScreenShot IsNot Nothing Then
                Dim p As Point = frm.PointToScreen(New Point(e.X, e.Y))
                p.X = p.X - _SSOrigin.X
                p.Y = p.Y - _SSOrigin.Y
                If p.X >= 0 AndAlso p.Y >= 0 AndAlso p.X < _ScreenShot.Width AndAlso p.Y < _ScreenShot.Height Then
                    Dim pixColor As System.Drawing.Color = _ScreenShot.GetPixel(p.X, p.Y)
                    ' The capture is released before saving, so the move handler stops previewing
                    ' once a colour is picked.
                    _ScreenShot.Dispose()
                    _ScreenShot = Nothing
                    _SelectedValue.Color = pixColor
                    SaveResult()
                    SetSelectedEditColor()
                End If
            End If
        Catch ex As Exception
            frm.Close()
            OEBug.Capture(ex, True, True, "")
            Exit Sub
        End Try
        frm.Close()
    End Sub

    ''' <summary>
    ''' Runs on each opening: finds the button that opened the drop-down and loads the working
    ''' colour from the result of Tools.Serialization.Clone applied to its Tag, then syncs the hex
    ''' editor, picker and opacity. A colour with no opacity shows 100.
    ''' </summary>
    Private Shared Sub GDDColor_BeforePopup(ByVal sender As Object, ByVal e As CancelEventArgs)
        _ActivatorItem = _GDDColor.Activator.item
        _SelectedValue = Tools.Serialization.Clone(_ActivatorItem.Tag)
        _GDDColorBEIColor.EditValue = _SelectedValue.ColorEx
        _CtlColorPicker.Color = _SelectedValue.Color
        If _SelectedValue.Opacity.HasValue Then
            _GDDColorBEIOpacity.EditValue = _SelectedValue.Opacity
        Else
            _GDDColorBEIOpacity.EditValue = 100
        End If
    End Sub

    ''' <summary>
    ''' Closing the drop-down commits the colour, then leaves slot edit mode so the next opening
    ''' starts clean.
    ''' </summary>
    Private Shared Sub GDDColor_CloseUp(ByVal sender As Object, ByVal e As EventArgs)
        SaveResult()
        ClearSelectedEdit(CType(sender, GalleryDropDown).Gallery)
    End Sub

    Private Shared Sub GDDColorBBIDefault_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        ' A new empty CssColor is saved, which clears the colour set on the selection.
        _SelectedValue = New CssColor
        SaveResult()
    End Sub

    Private Shared Sub GDDColorBBIPipette_ItemClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        ActivatePipette()
    End Sub


    ''' <summary>
    ''' Closing the hex editor writes to the slot in edit mode if there is one; only otherwise does
    ''' it save to the selection.
    ''' </summary>
    Private Shared Sub GDDColorBEIColorEditor_Closed(ByVal sender As Object, ByVal e As ClosedEventArgs)
        If Not SetSelectedEditColor() Then
            SaveResult()
        End If
    End Sub


    ''' <summary>
    ''' An edit button click puts its slot into edit mode and marks that swatch with the edit icon.
    ''' In edit mode, a click on a base or theme colour copies it into the slot and ends edit mode.
    ''' Without edit mode, a click picks the colour and hides the drop-down, whose CloseUp saves it.
    ''' </summary>
    Private Shared Sub GDDColor_GalleryItemClick(ByVal sender As Object, ByVal e As GalleryItemClickEventArgs)
        If e.Item.Tag.GetType Is GetType(Integer) Then
            ClearSelectedEdit(e.Gallery)
            e.Item.Checked = True
            e.Gallery.Groups(2).Items(CInt(e.Item.Tag)).Image = My.Resources.Image.Common.ColorEdit16
            e.Gallery.Groups(2).Items(CInt(e.Item.Tag)).HoverImage = My.Resources.Image.Common.ColorEdit32

        Else
            Dim selIndex As Integer = GetSelectedEditIndex(e.Gallery)
            ClearSelectedEdit(e.Gallery)
            If selIndex > -1 Then
                If e.Item.Tag.GetType Is GetType(System.Drawing.Color) Then
                    UpdateSelectedEdit(e.Item.Tag, selIndex)
                End If
            Else
                If e.Item.Tag.GetType Is GetType(System.Drawing.Color) Then
                    _SelectedValue.Color = e.Item.Tag
                End If
                If e.Item.Tag.GetType Is GetType(SitePaletteItem) Then
                    Dim sPI As SitePaletteItem = e.Item.Tag
                    _SelectedValue.Color = sPI.Color
                End If
                _GDDColor.HidePopup()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes the palette check items behave like radio buttons before reloading group 1 from the
    ''' ticked one.
    ''' </summary>
    Private Shared Sub SelectItemPalette(ByVal sender As Object, ByVal e As ItemClickEventArgs)
        For Each bliPalette As BarItemLink In _GDDColorBSIPalette.ItemLinks
            Dim bciPalette As BarCheckItem = bliPalette.Item
            bciPalette.Checked = False
        Next
        CType(e.Item, BarCheckItem).Checked = True
        LoadSelectedPalette()
    End Sub


    Private Shared Sub GDDColorBEIColor_EditValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Setting EditValue from code raises this event; this check stops such echoes, e.g. from
        ' the picker handler, from being applied twice.
        If Object.Equals(_GDDColorBEIColor.EditValue, _SelectedValue.ColorEx) Then Exit Sub
        If Not String.IsNullOrEmpty(_GDDColorBEIColor.EditValue.ToString) Then
            Try
                _SelectedValue.ColorEx = _GDDColorBEIColor.EditValue.ToString

                SetSelectedEditColor()
            Catch ex As Exception
                ' Text that cannot be parsed as a colour shows an error message and leaves the
                ' working colour unchanged.
                ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0052, ModMsgBox.MsgBoxType.Critique, "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Keeps the hex editor and picker in step with the picked colour; the save flag decides
    ''' whether the colour is applied now or only previewed in the editor.
    ''' </summary>
    Private Shared Sub CtlColorPicker_ColorChanged(ByVal color As System.Drawing.Color, ByVal save As Boolean)
        _SelectedValue.Color = color
        _GDDColorBEIColor.EditValue = _SelectedValue.ColorEx
        _CtlColorPicker.Color = _SelectedValue.Color
        If save Then
            SaveResult()
        End If

    End Sub
End Class
End Namespace
