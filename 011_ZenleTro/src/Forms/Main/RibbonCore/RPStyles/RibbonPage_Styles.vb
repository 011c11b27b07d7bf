' Groups the styles ribbon page into sections: border, background, font, link, spacing, models,
' zones and advanced. Each section exposes BindEvents, Init and StartSelect. Most sections forward
' these calls to shared popup and gallery controllers and pass the FrmMain bar item each
' controller should drive. RPGLink and RPGAdvanced handle their own buttons instead. StartSelect
' and StartSelectTextEdit refresh each section from CurrentFrmPageEdit.Selected. RPGLink also
' switches its buttons between element-selection mode and text-editing mode.
Imports ZenleTro.WebElement.Editors.Frequent
Imports ZenleTro.WebElement.LinksManager

Namespace Forms.Main.RibbonCore.RPStyles

    Public NotInheritable Class RPGBorder

        Friend Shared Sub BindEvents()
            PMBorderSize.BindEvents()
            PMBorderStyle.BindEvents()
        End Sub

        Friend Shared Sub Init()
            PMBorderSize.Init()
            PMBorderStyle.Init()
        End Sub

        Friend Shared Sub StartSelect()
            PMBorderSize.StartSelect(FrmMain.BBIElementBorderSize)
            PMBorderStyle.StartSelect(FrmMain.BBIElementBorderStyle)
            ' GDDColor has no BindEvents or Init call here. It is started for each button it
            ' serves: border, background and font color.
            GDDColor.StartSelect(FrmMain.BBIElementBorderColor)
        End Sub

    End Class

    Public NotInheritable Class RPGBackground

        Friend Shared Sub BindEvents()
            PCCImage.BindEvents()
            PMBackRepeat.BindEvents()
        End Sub

        Friend Shared Sub Init()
            PCCImage.Init()
            PMBackRepeat.Init()
        End Sub

        Friend Shared Sub StartSelect()

            PCCImage.StartSelect(FrmMain.BBIElementBackgroundImage)
            PMBackRepeat.StartSelect(FrmMain.BBIElementBackgroundRepeat)
            GDDColor.StartSelect(FrmMain.BBIElementBackgroundColor)

        End Sub


    End Class

    Public NotInheritable Class RPGFont

        Friend Shared Sub BindEvents()
            GDDFont.BindEvents()
            PMFontSize.BindEvents()
            BBGElementFont.BindEvents()
        End Sub

        Friend Shared Sub Init()
            GDDFont.Init()
            PMFontSize.Init()
            BBGElementFont.Init()

        End Sub

        Friend Shared Sub StartSelect()
            GDDFont.StartSelect(FrmMain.BBIElementFontName)
            PMFontSize.StartSelect(FrmMain.BBIElementFontSize)
            BBGElementFont.StartSelect()
            GDDColor.StartSelect(FrmMain.BBIElementFontColor)
        End Sub

        ''' <summary>
        ''' This is the text-editing variant. The font controls are refreshed through their
        ''' StartSelectTextEdit entry points rather than StartSelect.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit()
            BBGElementFont.StartSelectTextEdit()
            GDDFont.StartSelectTextEdit(FrmMain.BBIElementFontName)
            GDDColor.StartSelectTextEdit(FrmMain.BBIElementFontColor)
            PMFontSize.StartSelectTextEdit(FrmMain.BBIElementFontSize)
        End Sub


    End Class

    Friend NotInheritable Class RPGLink

        ''' <summary>
        ''' These fields capture the selection's zone, state and mode on each StartSelect or
        ''' StartSelectTextEdit call. The shown handlers read CurrentFrmPageEdit directly instead.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState
        Private Shared _TextEdit As Boolean

        Friend Shared Sub BindEvents()
            AddHandler FrmMain.BBIElementLinkDelete.ItemClick, AddressOf BBIElementLinkDelete_ItemClick
            AddHandler FrmMain.BBIElementLinkUpdate.ItemClick, AddressOf BBIElementLinkUpdate_ItemClick
            AddHandler FrmMain.BBIElementLinkStyles.ItemClick, AddressOf BBIElementLinkStyles_ItemClick
        End Sub

        Friend Shared Sub Init()
        End Sub

        Friend Shared Sub StartSelect()

            _TextEdit = False
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState

            ' When the only selected element is XBody, the link group shows only for the "Body"
            ' zone. In every other case it shows only for the "BaseDiv" zone.
            If CurrentFrmPageEdit.Selected.Elements.Count = 1 AndAlso CurrentFrmPageEdit.Selected.Elements(0).ID.Equals("XBody") Then
                If _ZoneName.Equals("Body") Then
                    FrmMain.RPGElementLink.Visible = True
                Else
                    FrmMain.RPGElementLink.Visible = False
                End If
            ElseIf _ZoneName.Equals("BaseDiv") Then
                FrmMain.RPGElementLink.Visible = True
            Else
                FrmMain.RPGElementLink.Visible = False
            End If

            ' Outside text editing, only the link-styles button is enabled. Delete and update act
            ' on the browser's text selection.
            FrmMain.BBIElementLinkStyles.Enabled = True
            FrmMain.BBIElementLinkDelete.Enabled = False
            FrmMain.BBIElementLinkUpdate.Enabled = False

        End Sub

        Friend Shared Sub StartSelectTextEdit()

            _TextEdit = True
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState
            ' In text editing the group is always shown, but link styles stay limited to the
            ' BaseDiv zone.
            FrmMain.RPGElementLink.Visible = True

            If _ZoneName.Equals("BaseDiv") Then
                FrmMain.BBIElementLinkStyles.Enabled = True
            Else
                FrmMain.BBIElementLinkStyles.Enabled = False
            End If

            FrmMain.BBIElementLinkDelete.Enabled = True
            FrmMain.BBIElementLinkUpdate.Enabled = True

        End Sub

        Private Shared Sub BBIElementLinkStyles_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            Dim F As New WebElement.Editors.Form.FrmPageFontLinks(CurrentFrmPageEdit.Selected.Elements, CurrentFrmPageEdit.Selected.ZoneName)
            F.ShowDialog()
            ' The page preview is refreshed after the dialog closes, whatever its result.
            CurrentFrmPageEdit.LiveUpdateStylesSelected()

        End Sub

        Private Shared Sub BBIElementLinkDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            ' The Before and After snapshots bracket the change. SaveTextEdit runs between them so
            ' the After snapshot holds the unlinked text.
            CurrentFrmPageEdit.AddPageSnapShootSelectedElements(FrmPageEdit.SnapShoot.EnuSnapShootType.Before, False)
            CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("Unlink", False, Nothing)
            CurrentFrmPageEdit.ToJS.SaveTextEdit()
            CurrentFrmPageEdit.AddPageSnapShootSelectedElements(FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)

        End Sub

        Private Shared Sub BBIElementLinkUpdate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            Dim Elem As WebElement.Elements.ElementBase
            Dim PropName As String = CurrentFrmPageEdit.Selected.PropertyName
            ' Link insertion works on a single selected element only; any other count exits.
            If CurrentFrmPageEdit.Selected.Elements.Count = 1 Then Elem = CurrentFrmPageEdit.Selected.Elements(0) Else Exit Sub

            ' The property to update is found by reflection as the one whose name equals
            ' Selected.PropertyName. If no property matches, nothing happens.
            For Each pi As System.Reflection.PropertyInfo In Elem.GetType().GetProperties()
                If String.Equals(pi.Name, PropName) Then
                    Dim Prop As WebElement.DataType.LocalizableHtml = CType(pi.GetValue(Elem, Nothing), WebElement.DataType.LocalizableHtml)
                    Dim Link As Link = New Link
                    Dim F As New WebElement.Editors.Form.FrmSelectLink(CurrentFrmPageEdit.PageConnection.Page.Culture, Link)
                    ' The link is applied only when the dialog returns Yes.
                    If F.ShowDialog = Windows.Forms.DialogResult.Yes Then

                        CurrentFrmPageEdit.AddPageSnapShootSelectedElements(FrmPageEdit.SnapShoot.EnuSnapShootType.Before, False)
                        Prop.AddLink(F.SelectedLink)
                        CurrentFrmPageEdit.WebBrowser.Document.ExecCommand("CreateLink", False, "file:///" & F.SelectedLink.ID)
                        CurrentFrmPageEdit.ToJS.SaveTextEdit()
                        CurrentFrmPageEdit.AddPageSnapShootSelectedElements(FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)

                    End If

                End If
            Next

        End Sub

    End Class
    Public NotInheritable Class RPGSpacing

        Friend Shared Sub BindEvents()
            PCCStyleSpacing.BindEvents()
        End Sub

        Friend Shared Sub Init()
            PCCStyleSpacing.Init()
        End Sub

        Friend Shared Sub StartSelect()
            ' One controller serves both margin and padding. It is called once per button with the
            ' same zone and state.
            PCCStyleSpacing.StartSelect(FrmMain.BBIElementSpacingMargin, CurrentFrmPageEdit.Selected.ZoneName, CurrentFrmPageEdit.Selected.StyleState)
            PCCStyleSpacing.StartSelect(FrmMain.BBIElementSpacingPadding, CurrentFrmPageEdit.Selected.ZoneName, CurrentFrmPageEdit.Selected.StyleState)
        End Sub

    End Class

    Public NotInheritable Class RPGModels

        Friend Shared Sub BindEvents()
            GDDModels.BindEvents()
        End Sub

        Friend Shared Sub Init()
            GDDModels.Init()
        End Sub

        Friend Shared Sub StartSelect()
            GDDModels.StartSelect(FrmMain.BBIElementModels)
        End Sub

    End Class

    Friend NotInheritable Class RPGZonesStyles


        Friend Shared Sub BindEvents()
            PMStylesZones.BindEvents()
        End Sub

        Friend Shared Sub Init()
            PMStylesZones.Init()
        End Sub


        Friend Shared Sub StartSelect()
            PMStylesZones.StartSelect()
        End Sub


    End Class

    Friend NotInheritable Class RPGAdvanced

        ''' <summary>
        ''' The handlers for the advanced-group buttons are attached once here. Init and StartSelect
        ''' are empty, so this group needs no per-selection refresh.
        ''' </summary>
        Friend Shared Sub BindEvents()

            'Advanced And Model CodeEditor
            AddHandler FrmMain.BBIElementAdvencedOpen.ItemClick, AddressOf BBIElementAdvencedOpen_ItemClick
            AddHandler FrmMain.BBIElementAdvencedSaveModel.ItemClick, AddressOf BBIElementAdvencedSaveModel_ItemClick
            AddHandler FrmMain.BSIElementAdvencedCadreEdit.ItemClick, AddressOf BSIElementAdvencedCadreEdit_ItemClick

        End Sub

        Friend Shared Sub Init()
        End Sub


        Friend Shared Sub StartSelect()
        End Sub

        'Cadre menu
        Private Shared Sub BBIElementAdvencedOpen_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The styles dock panel is shown first, then switched to its CSS tab.
            FrmMain.DockPanelStyles.Show()
            FrmMain.CtlStyles.TabStyles.SelectedTabPage = FrmMain.CtlStyles.TabCSS
        End Sub

        Private Shared Sub BBIElementAdvencedSaveModel_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            FrmMain.CtlStyles.SaveModel()
        End Sub

        Private Shared Sub BSIElementAdvencedCadreEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            FrmMain.CtlStyles.OpenCadreEdit()
        End Sub

    End Class

End Namespace
