' A styles panel for the page editor. It checks whether the current selection can be styled, and
' either hides its bar and tabs behind a message label or loads the selection's CSS zones, states,
' media queries and styles into its child controls. StartSelect is the entry point and runs each
' time the control becomes visible; on success it calls the skins control, LoadCss,
' ActivateButtonEdit and UserActivate in that order. Edit events from CtlStylesCss go to the
' current page editor for live refresh and before/after snapshots, or to StylesUtils. Tab changes
' hide the previous tab's bar items before showing the new tab's.
Imports DevExpress.XtraBars
Imports DevExpress.XtraTab
Imports zenleTro.Tools.Enu
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebServiceSkins

Namespace Controls
Friend NotInheritable Class CtlStyles
	''' <summary>
	''' Created once and added in the Load handler, then docked over the whole control.
	''' UserDesactivate shows it with a message and UserActivate hides it.
	''' </summary>
	Private ReadOnly _desactivatedLabel As New Label
	''' <summary>
	''' Does nothing while hidden. The checks run in order: no editor, empty selection, then any
	''' element with styles disabled or locked. The first check that fails shows its message and
	''' returns before anything is loaded, so LoadCss can rely on at least one selected element.
	''' </summary>
	Friend Sub StartSelect()
		If Visible Then
            If BaseForm.CurrentFrmPageEdit Is Nothing Then
                UserDesactivate(My.Resources.Text.Control._0115)
                Exit Sub
            End If
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 0 Then
                UserDesactivate(My.Resources.Text.Control._0116)
				Exit Sub
			End If
            ' A single disabled or locked element blocks the whole selection, even if the other
            ' elements could be styled.
            For Each element As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
				If element.DisabledStyles Then
                    UserDesactivate(My.Resources.Text.Control._0117)
					Exit Sub
				End If
				If element.Locked Then
                    UserDesactivate(My.Resources.Text.Control._0317)
					Exit Sub
				End If
			Next
            ' Saving a model and exporting need exactly one element. For example, with two
            ' elements selected, both items are disabled.
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
				BBISaveModel.Enabled=True
				BBIExport.Enabled=True
			Else
				BBISaveModel.Enabled=False
				BBIExport.Enabled=False
			End If
			' Skins are loaded before ActivateButtonEdit runs, because that method reads the
			' selected model through StylesUtils.
			CtlStylesSkins.StartSelect()
            LoadCss()
            ActivateButtonEdit()
            UserActivate()
        End If
    End Sub
    ''' <summary>
    ''' The zone list comes from the first element's own skin when all selected elements share a
    ''' type. Otherwise a new StylesSkin is built on the first element, so the list does not reflect
    ''' changes made to that element's own skin.
    ''' </summary>
    Private Sub LoadCss()
        Dim zones As SortedDictionary(Of Integer, StylesZone)
        If Tools.WebElem.IsSelectedElementsSameType() Then
            zones = BaseForm.CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.ZonesSorted
        Else
            zones = New StylesSkin(BaseForm.CurrentFrmPageEdit.Selected.Elements(0)).ZonesSorted
        End If
        ' The combos are preset with the editor's stored zone, state and media key, so reopening
        ' the panel restores the user's last choice.
        CtlStylesCss.LoadComboBoxZones(zones, BaseForm.CurrentFrmPageEdit.Selected.ZoneName)
        CtlStylesCss.LoadComboBoxStates(BaseForm.CurrentFrmPageEdit.Selected.StyleState)
        CtlStylesCss.LoadComboBoxMediaQueries(BaseForm.CurrentFrmPageEdit.MediaKey)
        CtlStylesCssSource.UpdateCssSource()
        Dim lstStyles = New List(Of Styles)()
        Dim lstZones = New List(Of StylesZone)()
        ' Elements without the selected zone are skipped. The property grid therefore gets one
        ' Styles for each element that has the zone, which may be fewer than the selection or none
        ' at all.
        For Each element As ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            Dim zone = element.StylesSkin.GetZone(BaseForm.CurrentFrmPageEdit.Selected.ZoneName)
            If zone Is Nothing Then Continue For
            lstStyles.Add(zone.GetStyles(BaseForm.CurrentFrmPageEdit.MediaKey, BaseForm.CurrentFrmPageEdit.Selected.StyleState))
            lstZones.Add(zone)
        Next
        CtlStylesCss.LoadPropertyGrid(lstStyles)
    End Sub
    Private Sub UserActivate()
        BarStyles.Visible = True
        TabStyles.Visible = True
        _desactivatedLabel.Visible = False
    End Sub
    ''' <summary>
    ''' A null or unnamed page is treated as TabModelsApp. This method only shows items; hiding the
    ''' previous tab's items is left to DesactivateMenu.
    ''' </summary>
    Private Sub ActivateMenu(ByVal xtraTabPage As XtraTabPage)
        Dim tabAselect As String = String.Empty
        If xtraTabPage IsNot Nothing Then tabAselect = xtraTabPage.Name
        If String.IsNullOrEmpty(tabAselect) Then
            tabAselect = "TabModelsApp"
        End If
        ' TabModelsApp and TabModels show the same four items.
        If tabAselect = "TabModelsApp" Then
            BSI_import.Visibility = BarItemVisibility.Always
            BSIExport.Visibility = BarItemVisibility.Always
            BBIDelete.Visibility = BarItemVisibility.Always
            BBIEdit.Visibility = BarItemVisibility.Always
        ElseIf tabAselect = "TabCSS" Then
            BBISaveModel.Visibility = BarItemVisibility.Always
            BBIReset.Visibility = BarItemVisibility.Always
            BSITools.Visibility = BarItemVisibility.Always
            BBIExport.Visibility = BarItemVisibility.Always
        ElseIf tabAselect = "TabModels" Then

            BSI_import.Visibility = BarItemVisibility.Always
            BSIExport.Visibility = BarItemVisibility.Always
            BBIDelete.Visibility = BarItemVisibility.Always
            BBIEdit.Visibility = BarItemVisibility.Always

        End If
    End Sub
    ''' <summary>
    ''' Hides both the bar and the tabs, so no styling command is reachable while the message is
    ''' shown.
    ''' </summary>
    Private Sub UserDesactivate(msg As String)
        BarStyles.Visible = False
        TabStyles.Visible = False
        _desactivatedLabel.Text = msg
        _desactivatedLabel.Visible = True
        _desactivatedLabel.BringToFront()
    End Sub
    ''' <summary>
    ''' There is no default name here. A null page or an unknown name hides all eight items.
    ''' </summary>
    Private Sub DesactivateMenu(ByVal xtraTabPage As XtraTabPage)
        Dim tabAselect As String = String.Empty
        If xtraTabPage IsNot Nothing Then tabAselect = xtraTabPage.Name
        If tabAselect = "TabModelsApp" Then
            BSI_import.Visibility = BarItemVisibility.Never
            BSIExport.Visibility = BarItemVisibility.Never
            BBIDelete.Visibility = BarItemVisibility.Never
            BBIEdit.Visibility = BarItemVisibility.Never
        ElseIf tabAselect = "TabCSS" Then
            BBISaveModel.Visibility = BarItemVisibility.Never
            BBIReset.Visibility = BarItemVisibility.Never
            BSITools.Visibility = BarItemVisibility.Never
            BBIExport.Visibility = BarItemVisibility.Never
        ElseIf tabAselect = "TabModels" Then
            BSI_import.Visibility = BarItemVisibility.Never
            BSIExport.Visibility = BarItemVisibility.Never
            BBIDelete.Visibility = BarItemVisibility.Never
            BBIEdit.Visibility = BarItemVisibility.Never
        Else
            BBIDelete.Visibility = BarItemVisibility.Never
            BBISaveModel.Visibility = BarItemVisibility.Never
            BBIReset.Visibility = BarItemVisibility.Never
            BSITools.Visibility = BarItemVisibility.Never
            BBIExport.Visibility = BarItemVisibility.Never
            BSI_import.Visibility = BarItemVisibility.Never
            BSIExport.Visibility = BarItemVisibility.Never
            BBIEdit.Visibility = BarItemVisibility.Never
        End If
    End Sub
    ''' <summary>
    ''' Export, delete and edit are disabled when there is no model, when the model is "Default", or
    ''' when it is temporary. In ModeProd only editing is re-enabled, and only for "Default"; delete
    ''' and export stay off.
    ''' </summary>
    Private Sub ActivateButtonEdit()
        Dim selectedModel = StylesUtils.GetSelectedModel()
        If selectedModel Is Nothing OrElse selectedModel.UniqueName.Equals("Default") OrElse selectedModel.IsTemporary Then
            BSIExport.Enabled = False
            BBIDelete.Enabled = False
            BBIEdit.Enabled = False
            If Tools.Common.ModeProd AndAlso selectedModel IsNot Nothing AndAlso selectedModel.UniqueName.Equals("Default") Then
                BBIEdit.Enabled = True
            End If
        Else
            BSIExport.Enabled = True
            BBIDelete.Enabled = True
            BBIEdit.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The label is set up and then UserDesactivate("") is called, so the control starts with its
    ''' bar and tabs hidden until StartSelect succeeds.
    ''' </summary>
    Private Sub CtlStyles_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.TabStop = False
        _desactivatedLabel.Dock = DockStyle.Fill
        _desactivatedLabel.TextAlign = ContentAlignment.MiddleCenter
        _desactivatedLabel.AutoSize = False
        _desactivatedLabel.Font = New Font(_desactivatedLabel.Font, FontStyle.Italic)
        _desactivatedLabel.ForeColor = Color.Black
        Controls.Add(_desactivatedLabel)
        UserDesactivate("")
    End Sub
    ''' <summary>
    ''' The selection is re-evaluated every time the panel is shown, because it may have changed
    ''' while the panel was hidden.
    ''' </summary>
    Private Sub CtlStyles_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            StartSelect()
        End If
    End Sub
    ''' <summary>
    ''' The page is refreshed live first, then the After snapshot is recorded. It pairs with the
    ''' Before snapshot in the BeforeUpdate handler, which uses the same zone, state and media key.
    ''' </summary>
    Private Sub CtlStylesCss_AfterUpdate() Handles CtlStylesCss.AfterUpdate
        BaseForm.CurrentFrmPageEdit.LiveUpdateStylesSelected(CtlStylesCss.SelectedZone.Name, CtlStylesCss.SelectedZoneState.StyleState)
        BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(CtlStylesCss.SelectedZone.Name, CtlStylesCss.SelectedZoneState.StyleState, CtlStylesCss.SelectedMediaKey, EnuSnapShootType.After)
    End Sub
    Private Sub CtlStylesCss_BeforeUpdate() Handles CtlStylesCss.BeforeUpdate
        BaseForm.CurrentFrmPageEdit.AddSnapShootSelectedStyles(CtlStylesCss.SelectedZone.Name, CtlStylesCss.SelectedZoneState.StyleState, CtlStylesCss.SelectedMediaKey, EnuSnapShootType.Before)
    End Sub
    Private Overloads Sub CtlStylesCss_ZoneChanged() Handles CtlStylesCss.ZoneChanged
        StylesUtils.ActivateStylesZone(CtlStylesCss.SelectedZone.Name, True)
    End Sub
    Private Overloads Sub CtlStylesCss_ZoneStateChanged() Handles CtlStylesCss.ZoneStateChanged
        StylesUtils.ActivateStylesZoneState(CtlStylesCss.SelectedZoneState.StyleState, True)
    End Sub
    Private Overloads Sub CtlStylesCss_MediaQueryChanged() Handles CtlStylesCss.MediaQueryChanged
        StylesUtils.ActivateStylesMediaQuery(CtlStylesCss.SelectedMediaKey, True)
    End Sub
    Private Sub CtlStylesCss_AutoSelectChanged(autoSelectCss As AutoSelectCss) Handles CtlStylesCss.AutoSelectChanged
        StylesUtils.ActivateAll(autoSelectCss)
    End Sub
    ''' <summary>
    ''' Applies the chosen skin to every selected element by UniqueID. The buttons are then
    ''' refreshed because the selected model may now be "Default", temporary, or a normal model.
    ''' </summary>
    Private Sub CtlStylesSkins_SelectedSkinChanged(ByRef dataSkin As DataSkin) Handles CtlStylesSkins.SelectedSkinChanged
        StylesUtils.ApplyModel(BaseForm.CurrentFrmPageEdit.Selected.Elements, dataSkin.UniqueID)
        ActivateButtonEdit()
    End Sub
    ''' <summary>
    ''' Hiding runs before showing. When moving from TabModels to TabModelsApp, the four shared
    ''' items are hidden first and then shown again. In the reverse order they would end up hidden.
    ''' </summary>
    Private Sub TabStyles_SelectedPageChanging(sender As Object, e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles TabStyles.SelectedPageChanging
        DesactivateMenu(e.PrevPage)
        ActivateMenu(e.Page)
        BaseForm.CurrentFrmPageEditSetBrowserFocus()
    End Sub
    Private Sub BBIDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDelete.ItemClick
        StylesUtils.DeleteSelectedSkin()
    End Sub
    Private Sub BBIImport_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Import.ItemClick
        StylesUtils.ImportModel()
    End Sub
    Private Sub BBIReset_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIReset.ItemClick
        StylesUtils.ResetSelectedStylesZone()
    End Sub
    Private Sub BBICadreEdit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBICadreEdit.ItemClick
        StylesUtils.OpenCadreEdit()
    End Sub

    Private Sub BBISaveModel_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBISaveModel.ItemClick
        StylesUtils.CreateElementModel(False)
    End Sub

    Private Sub BBIEdit_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIEdit.ItemClick
        StylesUtils.EditSelectedModel()
    End Sub

    ''' <summary>
    ''' Sends the selected model to the server. The handler below writes it to a local file instead.
    ''' </summary>
    Private Sub BBI_siteExport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_siteExport.ItemClick
        StylesUtils.UploadModelToServer()
    End Sub

    Private Sub BBI_localExport_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_localExport.ItemClick
        StylesUtils.SaveModelToFile()
    End Sub

End Class
End Namespace
