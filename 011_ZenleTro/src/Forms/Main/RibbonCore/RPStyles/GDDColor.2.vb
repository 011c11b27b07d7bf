' Drives a ribbon colour drop-down that sets font, background or border colours on the selected
' page elements, or the font colour of text being edited in the browser. The drop-down gallery has
' three groups: ten fixed colours, a palette chosen from XML files in the local config "Palette"
' folder, and the site palette file followed by ten edit slots. A ribbon button first calls
' StartSelect or StartSelectTextEdit to store its current colour in its Tag. BeforePopup copies
' that colour into _SelectedValue, and a gallery click, the hex text box, the popup picker or the
' default button then changes it. CloseUp or the default button calls SaveResult to apply it.
' While an edit slot is checked, a chosen colour overwrites a site palette entry, both in the
' gallery and in the file, instead of being applied.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Xml
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports ZenleTro.Forms.Main.RibbonCore
Imports ZenleTro.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors
Imports ZenleTro.WebElement

Namespace Forms.Main.RibbonCore.RPStyles
    ''' <summary>
    ''' Holds only shared state and members, so there is one drop-down state for the whole
    ''' application and every handler reads and writes the same fields.
    ''' </summary>
    Friend NotInheritable Class GDDColor


        ''' <summary>
        ''' Tag of a site palette swatch: the colour plus its position among the file's
        ''' &lt;color&gt; elements, so an edit can rewrite that same element.
        ''' </summary>
        Private Structure SitePaletteItem
            Dim Color As Color
            Dim Index As Integer
        End Structure


        ''' <summary>
        ''' Shared initialisers run when the class is first used, so these references point to
        ''' whatever controls FrmMain holds at that moment.
        ''' </summary>
        Private Shared _GDDColor As GalleryDropDown = FrmMain.GDDColor

        Private Shared _GDDColorBSIPalette As BarSubItem = FrmMain.GDDColorBSIPalette
        Private Shared _GDDColorBEIColor As BarEditItem = FrmMain.GDDColorBEIColor
        Private Shared _GDDColorBBIDefault As BarButtonItem = FrmMain.GDDColorBBIDefault
        Private Shared _GDDColorBEIColorEditor As RepositoryItemPopupContainerEdit = FrmMain.GDDColorBEIColorEditor


        ''' <summary>
        ''' Host for the colour picker control; CreatePopUpColorPicker attaches it as the popup of
        ''' the hex text box.
        ''' </summary>
        Private Shared _PopUpColorPicker As New PopupContainerControl
        Private Shared _CtlColorPicker As New CtlColorPicker


        ''' <summary>
        ''' Zone and style state of the current selection, captured by StartSelect or
        ''' StartSelectTextEdit and used when writing the colour back.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState
        ''' <summary>
        ''' Colour to apply when the drop-down closes; Color.Empty (VB Nothing) means no colour, as
        ''' set by the default button.
        ''' </summary>
        Private Shared _SelectedValue As Color
        ''' <summary>
        ''' Ribbon button that opened the drop-down; its Name chooses which style property is
        ''' written and its Tag holds the colour it last showed.
        ''' </summary>
        Private Shared _ActivatorItem As BarButtonItem
        ''' <summary>
        ''' Captured in BeforePopup; together with the font-colour button it sends SaveResult down
        ''' the browser ExecCommand path.
        ''' </summary>
        Private Shared _TextEdit As Boolean

        Shared ReadOnly Property SelectedValue As Color
            Get
                Return _SelectedValue
            End Get
        End Property

        ''' <summary>
        ''' Call once: each call adds the handlers again, and duplicated handlers would run
        ''' SaveResult more than once per action.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler _GDDColor.GalleryItemClick, AddressOf GDDColor_GalleryItemClick
            AddHandler _GDDColor.CloseUp, AddressOf GDDColor_CloseUp
            AddHandler _GDDColor.BeforePopup, AddressOf GDDColor_BeforePopup
            AddHandler _GDDColorBBIDefault.ItemClick, AddressOf GDDColorBBIDefault_ItemClick
            AddHandler _GDDColorBEIColor.EditValueChanged, AddressOf GDDColorBEIColor_EditValueChanged
            AddHandler _GDDColorBEIColorEditor.Closed, AddressOf GDDColorBEIColorEditor_Closed
            AddHandler _CtlColorPicker.ColorChanged, AddressOf CtlColorPicker_ColorChanged
        End Sub

        ''' <summary>
        ''' Order matters: the palette menu items must exist before LoadSelectedPalette reads which
        ''' one is checked.
        ''' </summary>
        Friend Shared Sub Init()
            'Allow the best rendering of combination gallery item
            _GDDColor.Gallery.AutoHideGallery = False

            'Allow the best rendering of combination gallery item
            _GDDColorBEIColor.AutoHideEdit = False

            LoadBaseColor()
            LoadGDDColorBSIPalette()
            LoadSelectedPalette()
            CreatePopUpColorPicker()
        End Sub

        ''' <summary>
        ''' Uses _SelectedValue rather than its argument. If a slot is checked, it writes the colour
        ''' into that slot and returns True. Otherwise it only clears slot marks and reaches the
        ''' end, returning False, the Boolean default.
        ''' </summary>
        Private Shared Function SetSelectedEditColor(ByVal Color As Color) As Boolean

            Dim iSelectedEditIndex As Integer = GetSelectedEditIndex(_GDDColor.Gallery)
            ClearSelectedEdit(_GDDColor.Gallery)

            If iSelectedEditIndex > -1 Then
                UpdateSelectedEdit(_SelectedValue, iSelectedEditIndex)
                Return True
            End If

        End Function


        ''' <summary>
        ''' Builds one check item per palette XML file, skipping BaseSite.xml. Each item's Tag holds
        ''' the colours read from its &lt;color&gt; elements, and its caption comes from the name
        ''' attribute of the first &lt;palette&gt; element.
        ''' </summary>
        Private Shared Sub LoadGDDColorBSIPalette()

            _GDDColorBSIPalette.BeginUpdate()
            FrmMain.ClearAllItemInBarSubItem(_GDDColorBSIPalette)

            Dim iCheckAfterLoad As Integer
            'Init check, check first palette

            Dim sDir As String
            sDir = Tools.Path.CombinePath( _
                        Tools.Path.GetStructurePath(Tools.Enu.StructureType.ApplicationLocalConfig, "", ""), _
                        "Palette", _
                        "/"c)
            If Directory.Exists(sDir) Then
                Dim sDirInfo As New DirectoryInfo(sDir)
                For Each oFileInfo As FileInfo In sDirInfo.GetFiles("*.xml", SearchOption.TopDirectoryOnly)
                    If (oFileInfo.Name = "BaseSite.xml") Then Continue For
                    Dim sd As New XmlDocument()
                    sd.Load(oFileInfo.FullName)
                    Dim oColorList As New List(Of Color)
                    For Each oNode As Xml.XmlNode In sd.GetElementsByTagName("color")
                        oColorList.Add(System.Drawing.ColorTranslator.FromHtml(oNode.InnerText))
                    Next
                    Dim oBarCheckItem As New BarCheckItem
                    ' Keeps the submenu open so the user can switch palettes and see group 1
                    ' refresh without reopening the menu.
                    oBarCheckItem.CloseSubMenuOnClick = False
                    oBarCheckItem.Tag = oColorList

                    ' Only the first file loaded is checked, so exactly one palette is selected
                    ' whenever at least one file exists.
                    If iCheckAfterLoad = 0 Then
                        oBarCheckItem.Checked = True
                    End If
                    oBarCheckItem.Caption = sd.GetElementsByTagName("palette").Item(0).Attributes("name").Value


                    _GDDColorBSIPalette.AddItem(oBarCheckItem)
                    AddHandler oBarCheckItem.ItemClick, AddressOf SelectItemPalette
                    iCheckAfterLoad = iCheckAfterLoad + 1

                Next
            End If

            _GDDColorBSIPalette.EndUpdate()
        End Sub

        ''' <summary>
        ''' Refills gallery group 1 from the checked palette item. If no item is checked, the group
        ''' keeps its previous items and caption.
        ''' </summary>
        Private Shared Sub LoadSelectedPalette()

            _GDDColor.BeginUpdate()

            Dim oBarCheckItem As BarCheckItem

            For Each oBarItemLink As BarItemLink In _GDDColorBSIPalette.ItemLinks
                oBarCheckItem = oBarItemLink.Item
                If oBarCheckItem.Checked Then
                    _GDDColor.Gallery.Groups(1).Caption = My.Resources.Text.Control._0063 & " : " & oBarCheckItem.Caption
                    _GDDColor.Gallery.Groups(1).Items.Clear()
                    For Each oColor As Color In CType(oBarCheckItem.Tag, List(Of Color))
                        Dim oGalleryItem As New DevExpress.XtraBars.Ribbon.GalleryItem
                        oGalleryItem.Tag = oColor
                        oGalleryItem.Image = GetItemImage(oColor, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
                        oGalleryItem.HoverImage = GetItemImage(oColor, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
                        _GDDColor.Gallery.Groups(1).Items.Add(oGalleryItem)
                    Next
                End If
            Next
            _GDDColor.EndUpdate()

        End Sub

        ''' <summary>
        ''' Fills group 0 with ten fixed colours; their Tags are plain Color values, so a click
        ''' applies them directly or writes them into a checked edit slot.
        ''' </summary>
        Private Shared Sub LoadBaseColor()
            _GDDColor.BeginUpdate()
            Dim oColorArray As New List(Of Color)
            oColorArray.Add(ColorTranslator.FromHtml("#C00000"))
            oColorArray.Add(ColorTranslator.FromHtml("#FF0000"))
            oColorArray.Add(ColorTranslator.FromHtml("#FFC000"))
            oColorArray.Add(ColorTranslator.FromHtml("#FFFF00"))
            oColorArray.Add(ColorTranslator.FromHtml("#92D050"))
            oColorArray.Add(ColorTranslator.FromHtml("#00B050"))
            oColorArray.Add(ColorTranslator.FromHtml("#00B0F0"))
            oColorArray.Add(ColorTranslator.FromHtml("#0070C0"))
            oColorArray.Add(ColorTranslator.FromHtml("#002060"))
            oColorArray.Add(ColorTranslator.FromHtml("#7030A0"))
            _GDDColor.Gallery.Groups(0).Items.Clear()
            For Each oColor As Color In oColorArray

                Dim oGalleryItem As New DevExpress.XtraBars.Ribbon.GalleryItem
                oGalleryItem.Tag = oColor
                oGalleryItem.Image = GetItemImage(oColor, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
                oGalleryItem.HoverImage = GetItemImage(oColor, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
                _GDDColor.Gallery.Groups(0).Items.Add(oGalleryItem)
            Next

            _GDDColor.EndUpdate()
        End Sub

        ''' <summary>
        ''' If the site palette file is missing, group 2 keeps its old items. Otherwise it receives
        ''' one swatch per &lt;color&gt; element, then ten edit slots tagged 0 to 9. A slot's tag is
        ''' used as an index into this same group, so slot k targets the k-th swatch, that is, the
        ''' k-th colour in the file.
        ''' </summary>
        Friend Shared Sub LoadSitePalette()
            _GDDColor.BeginUpdate()
            Dim oGalleryItem As DevExpress.XtraBars.Ribbon.GalleryItem
            Dim sPath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.PaletteFile, Tools.Common.GlobalConfiguration.LocalRootPath, "")
            If File.Exists(sPath) Then
                Dim oDoc As New XmlDocument
                oDoc.Load(sPath)
                Dim iIndex As Integer
                _GDDColor.Gallery.Groups(2).Items.Clear()
                For Each oNode As XmlNode In oDoc.GetElementsByTagName("color")

                    Dim oColor As Color = System.Drawing.ColorTranslator.FromHtml(oNode.InnerText)

                    Dim oSitePaletteItem As New GDDColor.SitePaletteItem
                    oSitePaletteItem.Color = oColor
                    oSitePaletteItem.Index = iIndex

                    oGalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem
                    oGalleryItem.Tag = oSitePaletteItem

                    oGalleryItem.Image = GetItemImage(oColor, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
                    oGalleryItem.HoverImage = GetItemImage(oColor, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
                    _GDDColor.Gallery.Groups(2).Items.Add(oGalleryItem)
                    iIndex = iIndex + 1
                Next
                ' These integer-tagged items are recognised by their Tag type in the click handler
                ' and in GetSelectedEditIndex.
                For iLoop As Integer = 0 To 9
                    oGalleryItem = New DevExpress.XtraBars.Ribbon.GalleryItem
                    oGalleryItem.Tag = iLoop
                    oGalleryItem.Hint = My.Resources.Text.Control._0062
                    oGalleryItem.Image = My.Resources.Image.Common.Tube16
                    oGalleryItem.HoverImage = My.Resources.Image.Common.Tube32
                    _GDDColor.Gallery.Groups(2).Items.Add(oGalleryItem)
                Next
            End If
            _GDDColor.EndUpdate()
        End Sub

        ''' <summary>
        ''' Sizes the popup to the picker and hooks it to the hex text box, so opening that editor
        ''' shows the picker instead of a sizeable default popup.
        ''' </summary>
        Private Shared Sub CreatePopUpColorPicker()

            _CtlColorPicker.Color = Color.White
            _PopUpColorPicker.Controls.Add(_CtlColorPicker)
            _PopUpColorPicker.Width = _CtlColorPicker.Width
            _PopUpColorPicker.Height = _CtlColorPicker.Height
            _PopUpColorPicker.AlwaysScrollActiveControlIntoView = False

            With DirectCast(_GDDColorBEIColor.Edit, RepositoryItemPopupContainerEdit)
                .PopupControl = _PopUpColorPicker
                .PopupSizeable = False
                .ShowPopupCloseButton = False
            End With

        End Sub

        ''' <summary>
        ''' Sets the button's Tag and glyph to the colour shared by all selected elements, or
        ''' Color.Empty when they differ. Example: red then blue: red is stored first, then
        ''' "#0000FF" differs from "#FF0000", so the result is Empty and the empty glyph is shown.
        ''' Comparison only starts once a non-empty colour is stored, so an Empty first element does
        ''' not force the result to Empty.
        ''' </summary>
        Friend Shared Sub StartSelect(ByVal ActivatorItem As BarButtonItem)

            ' Set the _ZoneName, _StyleState variables
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState

            'Looking if all elements selected have the same color
            Dim oFirstItemColor, oItemColor As Color

            ' First element
            For Each oElement In BaseForm.CurrentFrmPageEdit.Selected.Elements
                oItemColor = GetStyleColorElement(ActivatorItem, _ZoneName, oElement)
                If Not oFirstItemColor = Nothing AndAlso ColorTranslator.ToHtml(oItemColor).ToString <> ColorTranslator.ToHtml(oFirstItemColor) Then
                    oFirstItemColor = Nothing
                    Exit For
                Else
                    oFirstItemColor = oItemColor
                End If
            Next

            ' BeforePopup reads this Tag as the starting colour, and SaveResult compares against
            ' it to skip unchanged saves.
            ActivatorItem.Tag = oFirstItemColor

            If String.Equals(ActivatorItem.Name, "BBIElementFontColor") Then
                If oFirstItemColor = Color.Empty Then
                    ActivatorItem.Glyph = My.Resources.Image.Common.EmptyColorFont
                Else
                    ' Font colour glyphs draw an "A" over the swatch; other buttons get a plain
                    ' swatch.
                    ActivatorItem.Glyph = GetItemImage(oFirstItemColor, 16, 16, True)
                End If

            Else
                If oFirstItemColor = Color.Empty Then
                    ActivatorItem.Glyph = My.Resources.Image.Common.EmptyColor
                Else
                    ActivatorItem.Glyph = GetItemImage(oFirstItemColor, 16, 16, False)
                End If

            End If

        End Sub

        ''' <summary>
        ''' Reads the browser's current ForeColor for the text being edited. A numeric result is an
        ''' OLE colour, with 0 and DBNull both shown as the empty font glyph and a Nothing Tag. A
        ''' string result is accepted only in the "#RRGGBB" form of length 7. Any other string
        ''' leaves the Tag and glyph unchanged.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit(ByVal ActivatorItem As BarButtonItem)

            ' Set the _ZoneName, _StyleState variables
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState


            Dim ActColor = BaseForm.CurrentFrmPageEdit.WebBrowser.Document.DomDocument.queryCommandValue("ForeColor")
            If IsDBNull(ActColor) Then
                ActColor = 0 'black color
            End If

            If IsNumeric(ActColor) Then
                'Is Ole Color
                If ActColor = 0 Then
                    ActivatorItem.Tag = Nothing
                    ActivatorItem.Glyph = My.Resources.Image.Common.EmptyColorFont
                Else
                    ActivatorItem.Tag = ColorTranslator.FromOle(ActColor)
                    ActivatorItem.Glyph = GetItemImage(ColorTranslator.FromOle(ActColor), 16, 16, True)
                End If

            Else
                If ActColor.ToString.StartsWith("#") And ActColor.ToString.Length = 7 Then
                    ActivatorItem.Tag = ColorTranslator.FromHtml(ActColor)
                    ActivatorItem.Glyph = GetItemImage(ColorTranslator.FromHtml(ActColor), 16, 16, True)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Picks the style property by button name; for any other name the function ends without a
        ''' Return and yields Color.Empty.
        ''' </summary>
        Private Shared Function GetStyleColorElement(ByVal ActivatorItem As BarButtonItem, _
                                     ByVal ZoneName As String, _
                                     ByVal Element As WebElement.Elements.ElementBase) As Color


            Select Case ActivatorItem.Name

                Case "BBIElementFontColor"
                    Return Element.StylesSkin.FindStylesZone(ZoneName).FindStyles(_StyleState).Color

                Case "BBIElementBackgroundColor"
                    Return Element.StylesSkin.FindStylesZone(ZoneName).FindStyles(_StyleState).Background.Color

                Case "BBIElementBorderColor"
                    Return Element.StylesSkin.FindStylesZone(ZoneName).FindStyles(_StyleState).Border.Color

            End Select

        End Function

        ''' <summary>
        ''' Writes to the same property GetStyleColorElement reads, chosen by _ActivatorItem's Name,
        ''' in the zone and state captured by StartSelect.
        ''' </summary>
        Private Shared Sub SetStyleColorElement(ByVal Element As WebElement.Elements.ElementBase, ByVal color As Color)
            Dim oStylesZone = Element.StylesSkin.FindStylesZone(_ZoneName)
            Select Case _ActivatorItem.Name

                Case "BBIElementFontColor"
                    oStylesZone.FindStyles(_StyleState).Color = color

                Case "BBIElementBackgroundColor"
                    oStylesZone.FindStyles(_StyleState).Background.Color = color

                Case "BBIElementBorderColor"
                    oStylesZone.FindStyles(_StyleState).Border.Color = color

            End Select

        End Sub

        ''' <summary>
        ''' Equals on the boxed Tag and the colour returns early when nothing changed, so no
        ''' snapshot, write or live update happens.
        ''' </summary>
        Private Shared Sub SaveResult()
            If Equals(_ActivatorItem.Tag, _SelectedValue) Then Exit Sub
            If _TextEdit And String.Equals(_ActivatorItem.Name, "BBIElementFontColor") Then

                ' Color.Empty sends DBNull as the command value instead of a hex string.
                If Not _SelectedValue.Equals(Color.Empty) Then
                    BaseForm.CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("ForeColor", False, System.Drawing.ColorTranslator.ToHtml(_SelectedValue))
                Else
                    BaseForm.CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("ForeColor", False, DBNull.Value)
                End If
                BaseForm.CurrentFrmPageEdit.ToJS.SaveTextEdit()
                ' Re-reads the browser colour so the button's Tag and glyph show what was applied.
                StartSelectTextEdit(_ActivatorItem)
            Else

                ' The before and after snapshots must bracket the loop so both sides of the change
                ' are recorded for the same style state.
                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.SelectedStyleBefore)

                For Each oElement In BaseForm.CurrentFrmPageEdit.Selected.Elements
                    SetStyleColorElement(oElement, _SelectedValue)
                Next

                BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(_StyleState, FrmPageEdit.SnapShoot.EnuSnapShootType.SelectedStyleAfter)

                ' Manage the update of element styles
                If String.Equals(_ActivatorItem.Name, "BBIElementFontColor") Then
                    BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected()
                Else
                    BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(_ZoneName, _StyleState)
                End If

                ' Refreshes the button's Tag, so the next popup starts from the applied colour and
                ' the early exit above compares against it.
                StartSelect(_ActivatorItem)

            End If

        End Sub

        ''' <summary>
        ''' SelectedIndex must be valid both for group 2 items and for the file's &lt;color&gt;
        ''' list. The gallery swatch is updated first, then the file is rewritten only if it still
        ''' exists.
        ''' </summary>
        Private Shared Sub UpdateSelectedEdit(ByVal NewColor As Color, ByVal SelectedIndex As Integer)
            Dim sPath As String
            Dim iSelectedIndex As Integer

            Dim oSitePaletteItem As New SitePaletteItem
            oSitePaletteItem.Color = NewColor
            oSitePaletteItem.Index = SelectedIndex
            _GDDColor.BeginUpdate()
            _GDDColor.Gallery.Groups(2).Items(SelectedIndex).Tag = oSitePaletteItem
            _GDDColor.Gallery.Groups(2).Items(SelectedIndex).Image = GetItemImage(NewColor, _GDDColor.Gallery.ImageSize.Width, _GDDColor.Gallery.ImageSize.Height, False)
            _GDDColor.Gallery.Groups(2).Items(SelectedIndex).HoverImage = GetItemImage(NewColor, _GDDColor.Gallery.HoverImageSize.Width, _GDDColor.Gallery.HoverImageSize.Height, False)
            _GDDColor.EndUpdate()
            sPath = Tools.Path.GetStructurePath(Tools.Enu.StructureType.PaletteFile, Tools.Common.GlobalConfiguration.LocalRootPath, "")
            If File.Exists(sPath) Then
                Dim oDoc As New XmlDocument
                oDoc.Load(sPath)
                oDoc.GetElementsByTagName("color")(SelectedIndex).InnerText = ColorTranslator.ToHtml(NewColor)
                oDoc.Save(sPath)
            End If
        End Sub

        ''' <summary>
        ''' Restores the real swatch images on site palette items, which a slot click may have
        ''' swapped for the edit icon, and unchecks every item in group 2.
        ''' </summary>
        Private Shared Sub ClearSelectedEdit(ByVal BaseGallery As DevExpress.XtraBars.Ribbon.Gallery.BaseGallery)
            For Each oGalleryItem As Ribbon.GalleryItem In BaseGallery.Groups(2).Items
                If oGalleryItem.Tag.GetType Is GetType(SitePaletteItem) Then
                    Dim oSitePaletteItem As SitePaletteItem = CType(oGalleryItem.Tag, SitePaletteItem)
                    oGalleryItem.Image = GetItemImage(oSitePaletteItem.Color, BaseGallery.ImageSize.Width, BaseGallery.ImageSize.Height, False)
                    oGalleryItem.HoverImage = GetItemImage(oSitePaletteItem.Color, BaseGallery.HoverImageSize.Width, BaseGallery.HoverImageSize.Height, False)
                End If
                oGalleryItem.Checked = False
            Next
        End Sub

        ''' <summary>
        ''' Returns the tag of the first checked edit slot, or -1 when no slot is checked.
        ''' </summary>
        Private Shared Function GetSelectedEditIndex(ByVal BaseGallery As DevExpress.XtraBars.Ribbon.Gallery.BaseGallery) As Integer
            For Each oGalleryItem As Ribbon.GalleryItem In BaseGallery.Groups(2).Items
                If oGalleryItem.Checked = True And oGalleryItem.Tag.GetType Is GetType(Integer) Then
                    Return CType(oGalleryItem.Tag, Integer)
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Returns a new bitmap the caller keeps. The border is drawn at Width - 1 by Height - 1
        ''' because DrawRectangle covers one pixel more than its size, so a 16 by 16 image gets a
        ''' border on pixels 0 to 15.
        ''' </summary>
        Friend Shared Function GetItemImage(ByVal Color As Color, ByVal Width As Integer, ByVal Height As Integer, ByVal IsFont As Boolean) As Bitmap
            Dim oBitmap As New Bitmap(Width, Height)
            Dim oGraphic As Graphics = Graphics.FromImage(oBitmap)
            Using oBrush As Brush = New SolidBrush(Color)

                oGraphic.FillRectangle(oBrush, 0, 0, Width, Height)
                Dim oPen As New Pen(System.Drawing.ColorTranslator.FromHtml("#333333"))
                oGraphic.DrawRectangle(oPen, 0, 0, Width - 1, Height - 1)
                If IsFont Then
                    oGraphic.DrawString("A", _
                                  New Font(FontFamily.GenericMonospace, 12, System.Drawing.FontStyle.Bold), _
                                  Brushes.Gray, 0, 0)
                End If
            End Using

            Return oBitmap
        End Function

        ''' <summary>
        ''' Runs before each opening and captures the mode, the opening button and its Tag colour.
        ''' It then syncs the hex box and the picker to that colour; the hex box sync makes
        ''' EditValueChanged return early.
        ''' </summary>
        Private Shared Sub GDDColor_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            _TextEdit = BaseForm.CurrentFrmPageEdit.Selected.IsTextEdit
            _ActivatorItem = _GDDColor.Activator.item
            _SelectedValue = CType(_ActivatorItem.Tag, Color)
            _GDDColorBEIColor.EditValue = System.Drawing.ColorTranslator.ToHtml(_SelectedValue)
            _CtlColorPicker.Color = _SelectedValue
        End Sub

        ''' <summary>
        ''' Clearing after saving means a checked edit slot never carries over to the next opening.
        ''' </summary>
        Private Shared Sub GDDColor_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Save the choosed style
            SaveResult()
            ClearSelectedEdit(DirectCast(sender, GalleryDropDown).Gallery)
        End Sub


        ''' <summary>
        ''' Nothing becomes Color.Empty, which SaveResult applies as no colour.
        ''' </summary>
        Private Shared Sub GDDColorBBIDefault_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            _SelectedValue = Nothing
            SaveResult()
        End Sub

        ''' <summary>
        ''' While a slot is checked, the picked colour goes into that slot instead of being applied
        ''' to the selection.
        ''' </summary>
        Private Shared Sub GDDColorBEIColorEditor_Closed(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ClosedEventArgs)
            If Not SetSelectedEditColor(_SelectedValue) Then
                SaveResult()
            End If
        End Sub

        ''' <summary>
        ''' Three cases. A slot click marks that slot and puts the edit icon on its target swatch,
        ''' leaving the popup open. With a slot checked, a plain Color item is written into that
        ''' slot; a site swatch only clears the mark. With no slot checked, the clicked colour
        ''' becomes _SelectedValue and the popup is hidden, which raises CloseUp and therefore
        ''' SaveResult.
        ''' </summary>
        Private Shared Sub GDDColor_GalleryItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Ribbon.GalleryItemClickEventArgs)

            If e.Item.Tag.GetType Is GetType(Integer) Then
                ClearSelectedEdit(e.Gallery)
                e.Item.Checked = True
                e.Gallery.Groups(2).Items(CType(e.Item.Tag, Integer)).Image = My.Resources.Image.Common.ColorEdit16
                e.Gallery.Groups(2).Items(CType(e.Item.Tag, Integer)).HoverImage = My.Resources.Image.Common.ColorEdit32
            Else
                Dim iSelectedEditIndex As Integer = GetSelectedEditIndex(e.Gallery)
                ClearSelectedEdit(e.Gallery)
                If iSelectedEditIndex > -1 Then
                    If e.Item.Tag.GetType Is GetType(Color) Then
                        UpdateSelectedEdit(CType(e.Item.Tag, Color), iSelectedEditIndex)
                    End If
                Else
                    If e.Item.Tag.GetType Is GetType(Color) Then
                        _SelectedValue = CType(e.Item.Tag, Color)
                    End If
                    If e.Item.Tag.GetType Is GetType(SitePaletteItem) Then
                        Dim oSitePaletteItem As SitePaletteItem = CType(e.Item.Tag, SitePaletteItem)
                        _SelectedValue = oSitePaletteItem.Color
                    End If
                    ' Pending window messages are processed before the popup is hidden.
                    Application.DoEvents()
                    _GDDColor.HidePopup()

                End If
            End If
        End Sub

        ''' <summary>
        ''' Keeps the palette items mutually exclusive by unchecking all of them, checking the
        ''' clicked one, then rebuilding group 1.
        ''' </summary>
        Private Shared Sub SelectItemPalette(ByVal sender As Object, ByVal e As ItemClickEventArgs)
            Dim oBarCheckItem As BarCheckItem
            For Each oBarItemLink As BarItemLink In _GDDColorBSIPalette.ItemLinks
                oBarCheckItem = oBarItemLink.Item
                oBarCheckItem.Checked = False
            Next

            CType(e.Item, BarCheckItem).Checked = True

            LoadSelectedPalette()

        End Sub

#Region "_GDDColorBEIColor"

        ''' <summary>
        ''' The early return stops the loop when BeforePopup or the picker sets EditValue to the
        ''' current colour. Text that FromHtml cannot parse shows a message and leaves
        ''' _SelectedValue unchanged.
        ''' </summary>
        Private Shared Sub GDDColorBEIColor_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            If _GDDColorBEIColor.EditValue.ToString = System.Drawing.ColorTranslator.ToHtml(_SelectedValue) Then
                Return
            End If
            If Not String.IsNullOrEmpty(_GDDColorBEIColor.EditValue.ToString) Then
                Try
                    _SelectedValue = System.Drawing.ColorTranslator.FromHtml(_GDDColorBEIColor.EditValue.ToString)
                    SetSelectedEditColor(_SelectedValue)

                Catch ex As Exception
                    ZenleTro.Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0052, _
                                                            Modules.ModMsgBox.MsgBoxType.Critique, _
                                                            "")
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Setting EditValue here triggers EditValueChanged, which returns at once because the text
        ''' already matches _SelectedValue.
        ''' </summary>
        Private Shared Sub CtlColorPicker_ColorChanged(ByVal Color As System.Drawing.Color)
            _SelectedValue = Color
            _GDDColorBEIColor.EditValue = System.Drawing.ColorTranslator.ToHtml(_SelectedValue)
            _CtlColorPicker.Color = _SelectedValue
        End Sub

#End Region

    End Class

End Namespace
