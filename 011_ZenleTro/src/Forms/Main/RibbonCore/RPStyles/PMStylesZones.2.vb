' Fills two ribbon popup menus for the current selection in the page editor: one lists the style
' zones and one lists the style states. StartSelect rebuilds both menus from
' CurrentFrmPageEdit.Selected, then marks the current zone and state with a check glyph and copies
' them to the ribbon activator buttons. Clicking a zone or state item passes its Tag to
' StylesUtils. Init must run before StartSelect, because the zone marking restores the activator
' icon that Init saves.
Imports ZenleTro.WebElement.StylesManager
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.WebElement.StylesManager.StylesZone

Namespace Forms.Main.RibbonCore.RPStyles
    Friend NotInheritable Class PMStylesZones

        ''' <summary>
        ''' Both menu references are read from FrmMain once, when the class's shared fields are
        ''' initialized, and are then reused for every rebuild.
        ''' </summary>
        Private Shared _PMStylesZones As DevExpress.XtraBars.PopupMenu = FrmMain.PMStylesZones
        Private Shared _PMStylesZonesStates As DevExpress.XtraBars.PopupMenu = FrmMain.PMStylesZonesStates

        ''' <summary>
        ''' Left empty because each handler is attached to its item as that item is created.
        ''' </summary>
        Friend Shared Sub BindEvents()
        End Sub

        Private Shared _ActivatorItemIcon As Bitmap

        Friend Shared Sub Init()
            _ActivatorItemIcon = FrmMain.BBIElementZonesStyles.LargeGlyph
        End Sub

        'When Selection Change or some action require update combo, etc
        Friend Shared Sub StartSelect()

            'Populate the List of StyleZone --------------'
            FrmMain.ClearAllItemInPopupMenu(_PMStylesZones)
            _PMStylesZones.BeginUpdate()

            ' When all selected elements share a type, the first element's zones are listed. For a
            ' mixed selection, only that element's BaseDiv zone is offered, under a generic
            ' caption.
            If Tools.WebElem.IsSelectedElementsSameType() Then

                ' The first element's UniqueName becomes the image-file prefix in
                ' PMNewItemZoneName.
                Dim wInheritFrom As String = CurrentFrmPageEdit.Selected.Elements(0).UniqueName

                'For Each StyleZone
                Dim i As Integer = 0
                For Each kvp As KeyValuePair(Of String, StylesZone) In CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.StylesZones
                    Dim StyleZone As StylesZone = kvp.Value

                    'For normal Element
                    If StyleZone.Level <> StylesZone.EnuLevel.Advenced Then
                        _PMStylesZones.AddItem(PMNewItemZoneName(StyleZone.FullName, StyleZone, wInheritFrom))
                        i += 1
                    End If

                Next

            Else

                Dim wInheritFrom As StylesSkin = CurrentFrmPageEdit.Selected.Elements(0).StylesSkin
                ' An empty ElemName means any zone name other than BaseDiv or DivContent produces
                ' an image name that starts with "_".
                _PMStylesZones.AddItem(PMNewItemZoneName(My.Resources.Text.WebElement._0001, wInheritFrom.BaseDiv, ""))

            End If

            _PMStylesZones.EndUpdate()
            '--- End of Zones Style Combo Population...--------------------------'

            'Populate ths staystes List -------------------------------------'
            FrmMain.ClearAllItemInPopupMenu(_PMStylesZonesStates)
            _PMStylesZonesStates.BeginUpdate()
            ' The state list is built from scratch on every selection, so the ActiveLink entry
            ' follows whether the current page is a template.
            _PMStylesZonesStates.AddItems(PMNewSubItemStyleState)
            _PMStylesZonesStates.EndUpdate()
            '--- End of Styles Combo Population...--------------------------'

            'Selection of Actual objtec
            UpdateSelectionZoneName(CurrentFrmPageEdit.Selected.ZoneName)
            UpdateSelectionZoneState(CurrentFrmPageEdit.Selected.StyleState)

        End Sub

        Private Shared Function PMNewItemZoneName(ByVal Caption As String, ByVal StylesZone As StylesZone, ByVal ElemName As String) As DevExpress.XtraBars.BarButtonItem
            Dim NewBBI As New DevExpress.XtraBars.BarButtonItem
            AddHandler NewBBI.ItemClick, AddressOf BarSubItem_ItemClick
            NewBBI.Caption = Caption
            NewBBI.Tag = StylesZone
            NewBBI.Hint = StylesZone.Description

            Dim ImageName As String
            ' BaseDiv and DivContent share one image across all element types, so they use the
            ' "All_" prefix. Other zones are prefixed by the element name; for example, ElemName
            ' "TextElement" and zone "X" give "TextElement_X.png".
            Select Case StylesZone.Name
                Case "BaseDiv"
                    ImageName = "All_" & StylesZone.Name & ".png"
                Case "DivContent"
                    ImageName = "All_" & StylesZone.Name & ".png"
                Case Else
                    ImageName = ElemName & "_" & StylesZone.Name & ".png"
            End Select

            'All_BaseDiv
            'All_DivContent
            'HTMLElement_Zone
            'ImageElement_Zone
            'TextElement_Zone
            Dim FilePath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Application, "", "ElementsLibrary\StylesZonesImages\" & ImageName)
            If IO.File.Exists(FilePath) Then
                NewBBI.Glyph = New Bitmap(FilePath)
                NewBBI.LargeGlyph = New Bitmap(FilePath)
            Else
                ' A blank 48x48 bitmap is used when no image file exists, so LargeGlyph is never
                ' Nothing when UpdateSelectionZoneName clones it.
                NewBBI.Glyph = New Bitmap(48, 48)
                NewBBI.LargeGlyph = New Bitmap(48, 48)
            End If

            Return NewBBI

        End Function

        Private Shared Function PMNewSubItemStyleState() As DevExpress.XtraBars.BarItem()

            Dim GroupList As New List(Of DevExpress.XtraBars.BarItem)

            Dim NewBBI As DevExpress.XtraBars.BarItem
            For Each Value As EnuStyleState In EnuStyleStateList()

                If Value = EnuStyleState.ActiveLink Then
                    ' The ActiveLink state is skipped entirely unless the page is a template.
                    If Not (CurrentFrmPageEdit.PageConnection.Page.IsTemplate) Then Continue For 'Do not display if not a template

                    ' For templates, ActiveLink becomes a submenu holding one item that opens the
                    ' active-links editor.
                    Dim PMSubItemRdv As DevExpress.XtraBars.BarSubItem = New DevExpress.XtraBars.BarSubItem(FrmMain.Ribbon.Manager, GetEnuStyleStateName(Value))
                    Dim BBIActiveLink = New DevExpress.XtraBars.BarButtonItem(FrmMain.Ribbon.Manager, "Editer la liste des pages")
                    AddHandler BBIActiveLink.ItemClick, AddressOf BBActiveLink_ItemClick
                    PMSubItemRdv.AddItem(BBIActiveLink)
                    NewBBI = PMSubItemRdv

                Else
                    NewBBI = New DevExpress.XtraBars.BarButtonItem(FrmMain.Ribbon.Manager, GetEnuStyleStateName(Value))
                End If

                ' The submenu also gets the state handler, so clicking it still applies the
                ' ActiveLink state.
                AddHandler NewBBI.ItemClick, AddressOf BarButtonItem_ItemClick

                NewBBI.Caption = GetEnuStyleStateName(Value) 'PopUp Text 
                ' The Tag holds the enum value. Both readers cast it to Short, so its values must
                ' fit in a Short.
                NewBBI.Tag = Value
                GroupList.Add(NewBBI)

            Next

            Return GroupList.ToArray

        End Function

        Private Shared Sub BBActiveLink_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            ' The dialog edits a serialized copy. The copy is written back after the dialog
            ' closes, whatever its result.
            Dim lstActiveLinks As List(Of WebElement.LinksManager.Link) = Serialization.Clone(Of List(Of WebElement.LinksManager.Link))(CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.ActiveLinks)
            Dim F As New FrmEditActiveLinksEvent(lstActiveLinks)
            F.ShowDialog()
            For Each Elem As ElementBase In CurrentFrmPageEdit.Selected.Elements
                ' Each selected element gets its own clone, so no two elements share one list
                ' instance.
                Elem.StylesSkin.ActiveLinks = Serialization.Clone(Of List(Of WebElement.LinksManager.Link))(lstActiveLinks)
            Next

        End Sub

        Private Shared Sub DrawWatermark(ByVal Watermark As Bitmap, ByVal Result As Bitmap, ByVal X As Integer, ByVal Y As Integer)

            Dim Couleur As Color
            ' Each pixel of Watermark is rewritten with its own ARGB value. This changes the
            ' passed bitmap itself, before it is drawn at (X, Y) on Result.
            For I As Integer = 0 To Watermark.Height - 1
                For Z As Integer = 0 To Watermark.Width - 1
                    Couleur = Watermark.GetPixel(Z, I)
                    Watermark.SetPixel(Z, I, Color.FromArgb(Couleur.ToArgb))
                Next
            Next

            Dim ObjetDessin As Graphics = Graphics.FromImage(Result)
            ObjetDessin.DrawImage(Watermark, X, Y)
        End Sub

        Private Shared Sub UpdateSelectionZoneName(ByVal ZoneName As String)


            ' The caption and icon are reset to their defaults first, so they stay that way when
            ' no item's zone name matches ZoneName.
            FrmMain.BBIElementZonesStyles.Caption = ""
            FrmMain.BBIElementZonesStyles.LargeGlyph = _ActivatorItemIcon

            For Each BarItem As DevExpress.XtraBars.BarItemLink In _PMStylesZones.ItemLinks
                If CType(BarItem.Item.Tag, StylesZone).Name = ZoneName Then

                    Dim ActualZone As StylesZone = BarItem.Item.Tag
                    ' The check mark is drawn on a clone, so LargeGlyph stays unmarked and can
                    ' later restore the plain Glyph.
                    Dim bmp As Bitmap = CType(BarItem.Item.LargeGlyph.Clone, Bitmap)
                    DrawWatermark(My.Resources.Image.Common.Check, bmp, 10, 10)

                    BarItem.Item.Glyph = bmp
                    FrmMain.BBIElementZonesStyles.Caption = ActualZone.FullName
                    ' The activator button shows the unmarked large image of the selected zone.
                    FrmMain.BBIElementZonesStyles.LargeGlyph = CType(BarItem.Item.LargeGlyph.Clone, Image)

                Else
                    ' Items that are not selected get their Glyph reset from LargeGlyph, which
                    ' clears a check left by an earlier selection.
                    BarItem.Item.Glyph = CType(BarItem.Item.LargeGlyph.Clone, Image)
                End If
            Next

        End Sub

        Private Shared Sub UpdateSelectionZoneState(ByVal StyleState As EnuStyleState)
            FrmMain.BBIElementZonesStylesState.Caption = ""
            For Each BarItem As DevExpress.XtraBars.BarItemLink In _PMStylesZonesStates.ItemLinks
                ' An enum compared with the Short tag matches when the underlying values are
                ' equal.
                If CType(BarItem.Item.Tag, Short) = StyleState Then
                    BarItem.Item.Glyph = My.Resources.Image.Common.Check
                    FrmMain.BBIElementZonesStylesState.Caption = System.Enum.GetName(GetType(EnuStyleState), StyleState)
                Else
                    ' Every other state item loses its glyph, so only the current state shows the
                    ' check.
                    BarItem.Item.Glyph = Nothing
                End If
            Next
        End Sub

        Private Shared Sub BarSubItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim SelectedZone As StylesZone = CType(e.Item.Tag, StylesZone)
            ' Only the zone's Name is passed on; StylesUtils applies it.
            StylesUtils.ApplyStylesZone(SelectedZone.Name)
        End Sub

        Private Shared Sub BarButtonItem_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim StyleState As EnuStyleState = CType(e.Item.Tag, Short)
            StylesUtils.ApplyStylesZoneState(StyleState)
        End Sub

    End Class
End Namespace
