' Builds and refreshes two ribbon popup menus for the current page selection: one lists the style
' zones the user can target, the other lists the style states. StartSelect empties and refills
' both menus from the selection, then marks the current zone and state with a check glyph. Item
' clicks pass the chosen zone name or state to StylesUtils. The shared fields hold the main form's
' menus and button, read when the class is first used, so CurrentFrmMain must exist by then. Init
' must run before a BaseDiv selection so the activator's original icon can be restored.
Imports zenleTro.WebElement.Elements.ElementBase
Imports zenleTro.WebElement.Elements.ElementsType
Imports zenleTro.WebElement.StylesManager

Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class PMStylesZones

        Private Shared _PMStylesZones As DevExpress.XtraBars.PopupMenu = CurrentFrmMain.PMStylesZones
        Private Shared _PMStylesZonesStates As DevExpress.XtraBars.PopupMenu = CurrentFrmMain.PMStylesZonesStates

        Private Shared _BBIElementZonesStyles As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.BBIElementZonesStyles
        Private Shared _ActivatorItemIcon As Bitmap

        Friend Shared Sub BindEvents()

        End Sub

        Friend Shared Sub Init()

            ' Keeps the activator button's own icon so UpdateSelectionZoneName can put it back
            ' when the base div is the selected zone, after other zones have replaced it.
            _ActivatorItemIcon = DirectCast(_BBIElementZonesStyles.LargeGlyph, Bitmap)

        End Sub

        Friend Shared Sub StartSelect()

            ' The menu is emptied on every selection so items from an earlier selection never
            ' accumulate.
            CurrentFrmMain.ClearAllItemInPopupMenu(_PMStylesZones)
            _PMStylesZones.BeginUpdate()
            'Add divs
            If Tools.WebElem.IsSelectedElementsSameType Then

                ' Idx grows only when an item is added, so numbering stays consecutive. For
                ' example, sorted zones A (Standard), B (another level) and C (Standard) give the
                ' captions "1- A" and "2- C".
                Dim Idx = 1
                Dim UniqueName As String = CurrentFrmPageEdit.Selected.Elements(0).UniqueName
                For Each Pair In CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.ZonesSorted
                    If Pair.Value.Config.Level = StylesZone.EnuLevel.Standard Then
                        _PMStylesZones.AddItem(PMNewItemZoneName(Idx.ToString & "- " & Pair.Value.Config.FullName, Pair.Value, UniqueName))
                        Idx += 1
                    End If
                Next
            Else
                ' With mixed element types only the first element's base div is offered. The
                ' element name is empty because it is used in the image file name only for zones
                ' without a preview whose name is neither BaseDiv nor DivContent.
                _PMStylesZones.AddItem(PMNewItemZoneName(My.Resources.Text.WebElement._0001, CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.BaseDiv, ""))
            End If
            _PMStylesZones.EndUpdate()

            CurrentFrmMain.ClearAllItemInPopupMenu(_PMStylesZonesStates)
            _PMStylesZonesStates.BeginUpdate()
            'Add states
            _PMStylesZonesStates.AddItems(PMNewSubItemStyleState)
            _PMStylesZonesStates.EndUpdate()

            'Update selection
            UpdateSelectionZoneName(CurrentFrmPageEdit.Selected.ZoneName)
            ' Both update routines walk the menus' ItemLinks, so they must run after the menus are
            ' rebuilt.
            UpdateSelectionZoneState(CurrentFrmPageEdit.Selected.StyleState)

        End Sub

        ''' <summary>
        ''' Tag carries the StylesZone that the click handler and UpdateSelectionZoneName read back.
        ''' Without a preview, the image comes from ElementsLibrary\StylesZonesImages under the
        ''' application path. BaseDiv and DivContent share an "All_" image; other zones use the
        ''' element name, so element "Button" with zone "Text" looks for "Button_Text.png". A
        ''' missing file gives blank 48x48 bitmaps. LargeGlyph is always set because the unchecked
        ''' glyph is later rebuilt from it.
        ''' </summary>
        Private Shared Function PMNewItemZoneName(ByVal caption As String, ByVal stylesZone As StylesZone, ByVal elemName As String) As DevExpress.XtraBars.BarButtonItem

            Dim NewItem = New DevExpress.XtraBars.BarButtonItem()
            AddHandler NewItem.ItemClick, AddressOf BarSubItem_ItemClick
            NewItem.Caption = caption
            NewItem.Tag = stylesZone
            NewItem.Hint = stylesZone.Config.Description

            If stylesZone.Config.Preview IsNot Nothing Then
                NewItem.Glyph = stylesZone.Config.Preview
                NewItem.LargeGlyph = NewItem.Glyph
            Else
                'Background zone
                Dim FileNameImage As String
                Select Case stylesZone.Config.Name
                    Case "BaseDiv"
                        FileNameImage = "All_" & stylesZone.Config.Name & ".png"
                    Case "DivContent" 'Zone
                        FileNameImage = "All_" & stylesZone.Config.Name & ".png"
                    Case Else
                        FileNameImage = elemName & "_" & stylesZone.Config.Name & ".png"
                End Select
                Dim FilePath = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "ElementsLibrary\StylesZonesImages\" & FileNameImage)
                If OEIO.File.Exists(FilePath, True, True) = OESuccess.Yes Then
                    Dim OBitmap = Tools.Picture.OpenBitmap2(FilePath, "DEFAULT")
                    NewItem.Glyph = OBitmap.Bitmap
                    NewItem.LargeGlyph = NewItem.Glyph
                Else
                    NewItem.Glyph = New Bitmap(48, 48)
                    NewItem.LargeGlyph = New Bitmap(48, 48)
                End If


            End If

            Return NewItem

        End Function

        ''' <summary>
        ''' Creates one menu item per value in EnuStyleStateListValues, with the enum value in Tag
        ''' and its display name as caption. ActiveLink is skipped unless the page is a template.
        ''' When shown, it is a sub menu whose child button opens the active-link editor.
        ''' </summary>
        Private Shared Function PMNewSubItemStyleState() As DevExpress.XtraBars.BarItem()

            Dim Items As New List(Of DevExpress.XtraBars.BarItem)

            For Each EnuState As StylesZone.EnuStyleState In StylesZone.EnuStyleStateListValues

                Dim NewItem As DevExpress.XtraBars.BarItem

                If EnuState = StylesZone.EnuStyleState.ActiveLink Then

                    If CurrentFrmPageEdit.PageConnection.Page.IsTemplate = False Then Continue For
                    Dim SubItemNewState = New DevExpress.XtraBars.BarSubItem(CurrentFrmMain.Ribbon.Manager, StylesZone.GetEnuStyleStateName(EnuState))

                    Dim NewItemActiveLink = New DevExpress.XtraBars.BarButtonItem(CurrentFrmMain.Ribbon.Manager, My.Resources.Text.CoreToolTip._155)
                    AddHandler NewItemActiveLink.ItemClick, AddressOf BBActiveLink_ItemClick

                    SubItemNewState.AddItem(NewItemActiveLink)
                    NewItem = SubItemNewState
                Else
                    NewItem = New DevExpress.XtraBars.BarButtonItem(CurrentFrmMain.Ribbon.Manager, StylesZone.GetEnuStyleStateName(EnuState))
                End If

                ' The state handler is attached to the ActiveLink sub menu as well, so choosing it
                ' also activates that state.
                AddHandler NewItem.ItemClick, AddressOf BarButtonItem_ItemClick
                NewItem.Caption = StylesZone.GetEnuStyleStateName(EnuState)
                NewItem.Tag = EnuState

                Items.Add(NewItem)

            Next

            Return Items.ToArray

        End Function

        ''' <summary>
        ''' The dialog edits a value cloned from the first selected element's active links. After it
        ''' closes, a fresh clone of the edited value is assigned to every selected element, so a
        ''' multi-selection ends up with the first element's links as edited. The page is then
        ''' flagged as modified.
        ''' </summary>
        Private Shared Sub BBActiveLink_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            Dim SelectedElem = CurrentFrmPageEdit.Selected.Elements(0)
            Dim NewActiveLink = Serialization.Clone(SelectedElem.StylesSkin.ActiveLinks)
            Dim FrmEdit As New FrmEditActiveLinksEvent(SelectedElem.ReflectFindAllLink, NewActiveLink)
            FrmEdit.ShowDialog()
            For Each NewElem In CurrentFrmPageEdit.Selected.Elements
                NewElem.StylesSkin.ActiveLinks = Serialization.Clone(NewActiveLink)
            Next
            CurrentFrmPageEdit.PageUpdated = True
        End Sub

        Private Shared Sub DrawWatermark(ByVal watermark As Bitmap, ByVal result As Bitmap, ByVal x As Integer, ByVal y As Integer)

            For iY = 0 To watermark.Height - 1
                For iX = 0 To watermark.Width - 1
                    Dim col As Color = watermark.GetPixel(iX, iY)
                    watermark.SetPixel(iX, iY, Color.FromArgb(col.ToArgb))
                Next
            Next

            ' Draws the watermark onto result with its top-left corner at (x, y).
            Dim g As Graphics = Graphics.FromImage(result)
            g.DrawImage(watermark, x, y)
        End Sub

        ''' <summary>
        ''' The item whose zone name matches gets a check drawn at (10, 10) on a clone of its large
        ''' glyph. The ribbon activator takes that zone's full name and image, or its original icon
        ''' for BaseDiv. Every other item's Glyph is reset from a clone of its unmarked LargeGlyph,
        ''' which removes an earlier check.
        ''' </summary>
        Private Shared Sub UpdateSelectionZoneName(ByVal zoneName As String)

            For Each ItemLink As DevExpress.XtraBars.BarItemLink In _PMStylesZones.ItemLinks
                If DirectCast(ItemLink.Item.Tag, StylesZone).Config.Name = zoneName Then

                    Dim stylesZone = DirectCast(ItemLink.Item.Tag, StylesZone)

                    Dim NewLargeGlyph = DirectCast(ItemLink.Item.LargeGlyph.Clone, Bitmap)

                    DrawWatermark(My.Resources.Image.Common.Check, NewLargeGlyph, 10, 10)
                    ItemLink.Item.Glyph = NewLargeGlyph
                    CurrentFrmMain.BBIElementZonesStyles.Caption = stylesZone.Config.FullName
                    If zoneName.Equals("BaseDiv") Then
                        CurrentFrmMain.BBIElementZonesStyles.LargeGlyph = _ActivatorItemIcon
                    Else
                        CurrentFrmMain.BBIElementZonesStyles.LargeGlyph = DirectCast(ItemLink.Item.LargeGlyph.Clone, Bitmap)
                    End If
                Else
                    ItemLink.Item.Glyph = DirectCast(ItemLink.Item.LargeGlyph.Clone, Bitmap)
                End If
            Next


        End Sub

        Private Shared Sub UpdateSelectionZoneState(ByVal styleState As StylesZone.EnuStyleState)

            ' Cleared first, so the caption stays empty when no menu item matches the state.
            CurrentFrmMain.BBIElementZonesStylesState.Caption = ""
            For Each ItemLink As DevExpress.XtraBars.BarItemLink In _PMStylesZonesStates.ItemLinks
                ' Tag holds the enum value set in PMNewSubItemStyleState. The caption below uses
                ' the raw enum name, not the display name used for the menu captions.
                If CShort(ItemLink.Item.Tag) = styleState Then
                    ItemLink.Item.Glyph = My.Resources.Image.Common.Check
                    CurrentFrmMain.BBIElementZonesStylesState.Caption = [Enum].GetName(GetType(StylesZone.EnuStyleState), styleState)
                Else
                    ItemLink.Item.Glyph = Nothing
                End If
            Next

        End Sub

        Private Shared Sub BarSubItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The Tag was set to the zone's StylesZone in PMNewItemZoneName.
            Dim stylesZone = DirectCast(e.Item.Tag, StylesZone)
            StylesUtils.ActivateStylesZone(stylesZone.Config.Name, True)
        End Sub

        Private Shared Sub BarButtonItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim styleState = CType(CShort(e.Item.Tag), StylesZone.EnuStyleState)
            StylesUtils.ActivateStylesZoneState(styleState, True)
        End Sub

    End Class

End Namespace
