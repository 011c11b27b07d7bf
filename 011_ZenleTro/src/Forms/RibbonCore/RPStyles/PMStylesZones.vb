' Builds and refreshes two ribbon popup menus for the page editor's selection: one lists the style
' zones of the selected element, the other lists style states. StartSelect clears and refills both
' menus, then marks the current zone and state with a check glyph and copies the zone's caption
' and picture onto the ribbon activator button. Each menu item stores its StylesZone or state
' value in Tag, and the click handlers read it back and pass it to StylesUtils. Init must run
' before StartSelect so the activator's original icon is saved.
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports zenleTro.Forms
Imports zenleTro.Forms.RibbonCore.RPStyles
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.StylesManager

Namespace Forms.RibbonCore.RPStyles
Friend NotInheritable Class PMStylesZones
    ''' <summary>
    ''' Original activator picture, captured by Init and put back whenever BaseDiv is the selected
    ''' zone.
    ''' </summary>
    Private Shared _ActivatorItemIcon As Bitmap
    ''' <summary>
    ''' These shared initializers run on first use of the class, so CurrentFrmMain must already hold
    ''' these menus and the button by then.
    ''' </summary>
    Private Shared _PMStylesZones As PopupMenu = CurrentFrmMain.PMStylesZones
    Private Shared _PMStylesZonesStates As PopupMenu = CurrentFrmMain.PMStylesZonesStates
    Private Shared _BBIElementZonesStyles As BarButtonItem = CurrentFrmMain.BBIElementZonesStyles

#Region " >>> Bind & Init"

    Friend Shared Sub BindEvents()
        'Nothing for now
    End Sub

    Friend Shared Sub Init()
        _ActivatorItemIcon = _BBIElementZonesStyles.LargeGlyph
    End Sub

#End Region

#Region " >>> Global functions "

    ''' <summary>
    ''' At least one element must be selected, since Elements(0) is read in both branches.
    ''' </summary>
    Friend Shared Sub StartSelect()
        CurrentFrmMain.ClearAllItemInPopupMenu(_PMStylesZones)

        _PMStylesZones.BeginUpdate()
        ' When all selected elements share a type, the top-level zones (Level 0) of the first
        ' element are listed and numbered in ZonesSorted order. The counter only advances on kept
        ' zones, so captions stay consecutive as "1- ...", "2- ...". Mixed types get only the base
        ' div under a generic caption.
        If Tools.WebElem.IsSelectedElementsSameType() Then
            Dim i As Integer = 1
            Dim elemName As String = CurrentFrmPageEdit.Selected.Elements(0).UniqueName
            For Each z In CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.ZonesSorted
                If CShort(z.Value.Config.Level) = 0 Then
                    _PMStylesZones.AddItem(PMNewItemZoneName(i & "- " & z.Value.Config.FullName, z.Value, elemName))
                    i += 1
                End If
            Next
        Else
            ' An empty element name still finds a picture here, because BaseDiv uses the "All_"
            ' file prefix.
            _PMStylesZones.AddItem(PMNewItemZoneName(My.Resources.Text.WebElement._0001, CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.BaseDiv, ""))
        End If
        _PMStylesZones.EndUpdate()

        'State
        CurrentFrmMain.ClearAllItemInPopupMenu(_PMStylesZonesStates)
        _PMStylesZonesStates.BeginUpdate()
        _PMStylesZonesStates.AddItems(PMNewSubItemStyleState)
        _PMStylesZonesStates.EndUpdate()

        ' Marking runs after both menus are rebuilt, because it walks their ItemLinks.
        UpdateSelectionZoneName(CurrentFrmPageEdit.Selected.ZoneName)
        UpdateSelectionZoneState(CurrentFrmPageEdit.Selected.StyleState)

    End Sub

    ''' <summary>
    ''' The glyph comes from the zone's configured preview if there is one, then from a file under
    ''' ElementsLibrary\StylesZonesImages, and otherwise from a blank 48x48 bitmap. This way every
    ''' item has a LargeGlyph that UpdateSelectionZoneName can clone.
    ''' </summary>
    Private Shared Function PMNewItemZoneName(caption As String, stylesZone As StylesZone, elemName As String) As BarButtonItem
        Dim barItem As New BarButtonItem()
        AddHandler barItem.ItemClick, AddressOf BarSubItem_ItemClick

        barItem.Caption = caption
        barItem.Tag = stylesZone
        barItem.Hint = stylesZone.Config.Description
        If stylesZone.Config.Preview IsNot Nothing Then
            barItem.Glyph = stylesZone.Config.Preview
            barItem.LargeGlyph = barItem.Glyph

        Else
            Dim pictName As String
            Select Case stylesZone.Config.Name
                ' These zones share one picture across element types, for example
                ' "All_BaseDiv.png". Other zones are per element, so element X with zone Y gives
                ' "X_Y.png".
                Case "BaseDiv", "DivContent"
                    pictName = "All_" & stylesZone.Config.Name & ".png"
                Case Else
                    pictName = elemName & "_" & stylesZone.Config.Name & ".png"
            End Select
            Dim pictPath As String = Path.GetStructurePath(Enu.StructureType.Application, "", "ElementsLibrary\StylesZonesImages\" & pictName)
            If OEIO.File.Exists(pictPath, True, True) = OESuccess.Yes Then
                Dim handlePict As OBitmap = Picture.OpenBitmap2(pictPath, "DEFAULT")
                barItem.Glyph = handlePict.Bitmap
                barItem.LargeGlyph = barItem.Glyph
            Else
                barItem.Glyph = New Bitmap(48, 48)
                barItem.LargeGlyph = New Bitmap(48, 48)
            End If
        End If

        Return barItem
    End Function

    ''' <summary>
    ''' Builds one item per state from EnuStyleStateListValues. ActiveLink is skipped unless the
    ''' page is a template; in that case it becomes a sub-menu whose single child opens the
    ''' active-link editor.
    ''' </summary>
    Private Shared Function PMNewSubItemStyleState() As BarItem()

        Dim res As New List(Of BarItem)
        For Each enuStyle In StylesZone.EnuStyleStateListValues

            Dim barItem As BarItem
            Select Case enuStyle
                Case StylesZone.EnuStyleState.ActiveLink
                    If Not CurrentFrmPageEdit.PageConnection.Page.IsTemplate Then Continue For
                    Dim bbsActiveLink As New BarSubItem(CurrentFrmMain.Ribbon.Manager, StylesZone.GetEnuStyleStateName(enuStyle))
                    Dim bbActiveLink As New BarButtonItem(CurrentFrmMain.Ribbon.Manager, My.Resources.Text.CoreToolTip._155)
                    AddHandler bbActiveLink.ItemClick, AddressOf BBActiveLink_ItemClick
                    bbsActiveLink.AddItem(bbActiveLink)
                    barItem = bbsActiveLink
                Case Else
                    barItem = New BarButtonItem(CurrentFrmMain.Ribbon.Manager, StylesZone.GetEnuStyleStateName(enuStyle))

            End Select


            ' Every state item, the ActiveLink sub-menu included, gets the same click handler and
            ' carries its state in Tag.
            AddHandler barItem.ItemClick, AddressOf BarButtonItem_ItemClick

            barItem.Caption = StylesZone.GetEnuStyleStateName(enuStyle)
            barItem.Tag = enuStyle
            res.Add(barItem)
        Next
        Return res.ToArray
    End Function

    ''' <summary>
    ''' The dialog edits a clone of the first element's active links. Once ShowDialog returns, each
    ''' selected element receives its own separate clone, so no two elements share one list, and the
    ''' page is flagged as updated.
    ''' </summary>
    Private Shared Sub BBActiveLink_ItemClick(sender As Object, e As ItemClickEventArgs)
        Dim el As ElementBase = CurrentFrmPageEdit.Selected.Elements(0)
        Dim linkEdit As List(Of Link) = Serialization.Clone(Of List(Of Link))(el.StylesSkin.ActiveLinks)
        Dim answer As New FrmEditActiveLinksEvent(el.ReflectFindAllLink(), linkEdit)
        answer.ShowDialog()
        For Each selEl In CurrentFrmPageEdit.Selected.Elements
            selEl.StylesSkin.ActiveLinks = Serialization.Clone(Of List(Of Link))(linkEdit)
        Next
        CurrentFrmPageEdit.PageUpdated = True
    End Sub

    ''' <summary>
    ''' Paints the watermark onto result with its top-left corner at (x, y).
    ''' </summary>
    Private Shared Sub DrawWatermark(watermark As Bitmap, result As Bitmap, x As Integer, y As Integer)
        Dim tc As Color

        For j = 0 To watermark.Height - 1
            For i = 0 To watermark.Width - 1
                tc = watermark.GetPixel(i, j)
                watermark.SetPixel(i, j, Color.FromArgb(tc.ToArgb))
            Next
        Next

        ' draw watermark on image
        Dim gr As Graphics = Graphics.FromImage(result)
        gr.DrawImage(watermark, x, y)

    End Sub

    ''' <summary>
    ''' Each zone item's Glyph is reset to a fresh clone of its LargeGlyph, which clears any earlier
    ''' check mark. The matching zone gets the check painted at (10, 10), and its FullName and
    ''' picture are copied to the activator button.
    ''' </summary>
    Private Shared Sub UpdateSelectionZoneName(zoneName As String)
        For Each i As BarItemLink In _PMStylesZones.ItemLinks
            If CType(i.Item.Tag, StylesZone).Config.Name = zoneName Then

                Dim sz As StylesZone = CType(i.Item.Tag, StylesZone)

                ' The check is drawn on a copy, so LargeGlyph stays unmarked for later refreshes.
                Dim bp As Bitmap = CType(i.Item.LargeGlyph.Clone, Bitmap)
                DrawWatermark(My.Resources.Image.Common.Check, bp, 10, 10)

                i.Item.Glyph = bp

                CurrentFrmMain.BBIElementZonesStyles.Caption = sz.Config.FullName
                If zoneName.Equals("BaseDiv") Then
                    CurrentFrmMain.BBIElementZonesStyles.LargeGlyph = _ActivatorItemIcon
                Else
                    CurrentFrmMain.BBIElementZonesStyles.LargeGlyph = CType(i.Item.LargeGlyph.Clone, Bitmap)
                End If
            Else
                i.Item.Glyph = CType(i.Item.LargeGlyph.Clone, Bitmap)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The caption starts empty, so it stays blank if no item's Tag matches styleState. The
    ''' matching item gets the check glyph, and its enum member name becomes the caption.
    ''' </summary>
    Private Shared Sub UpdateSelectionZoneState(styleState As StylesZone.EnuStyleState)
        CurrentFrmMain.BBIElementZonesStylesState.Caption = ""
        For Each i As BarItemLink In _PMStylesZonesStates.ItemLinks
            If CShort(i.Item.Tag) = styleState Then
                i.Item.Glyph = My.Resources.Image.Common.Check
                CurrentFrmMain.BBIElementZonesStylesState.Caption = [Enum].GetName(GetType(StylesZone.EnuStyleState), styleState)
            Else
                i.Item.Glyph = Nothing
            End If
        Next
    End Sub


#End Region

#Region " >>> Events "
    ''' <summary>
    ''' Tag holds the StylesZone set in PMNewItemZoneName, and its config name selects the zone to
    ''' activate.
    ''' </summary>
    Private Shared Sub BarSubItem_ItemClick(sender As Object, e As ItemClickEventArgs)
        StylesUtils.ActivateStylesZone(CType(e.Item.Tag, StylesZone).Config.Name, True)
    End Sub

    ''' <summary>
    ''' Tag holds the state value set in PMNewSubItemStyleState.
    ''' </summary>
    Private Shared Sub BarButtonItem_ItemClick(sender As Object, e As ItemClickEventArgs)
        StylesUtils.ActivateStylesZoneState(CType(e.Item.Tag, StylesZone.EnuStyleState), True)
    End Sub

#End Region


End Class
End Namespace
