' Drives a styles panel for the elements currently selected in the page editor. Each time the
' control becomes visible, StartSelect checks that there is an editor and a selection whose
' elements all accept styles. If any check fails, the bar and tabs are hidden behind a message
' label. Otherwise it loads the skin list, the zone and state combos, the property grid and the
' disabled fields, then shows the panel. Edits made in CtlStylesCss are bracketed by a Start
' snapshot before and an Update snapshot after, followed by a live update. Tab changes hide the
' previous tab's toolbar items and then show the new tab's.
Imports ZenleTro.Forms
Imports ZenleTro.WebElement
Imports ZenleTro.WebElement.StylesManager
Imports ZenleTro.Modules
Imports DevExpress.XtraTab

Namespace Controls
Friend NotInheritable Class CtlStyles
    Private _StylesModels As StylesManager.StylesModels = Tools.Common.MemoryElements.StylesModels
    ''' <summary>
    ''' Shown instead of the bar and tabs when the panel cannot be used; it is set up once in
    ''' CtlStyles_Load.
    ''' </summary>
    Private _DesactivatedLabel As New Windows.Forms.Label

#Region "Control create"

    ''' <summary>
    ''' Re-runs the selection checks and reload on every show, so the panel reflects whatever was
    ''' selected while it was hidden.
    ''' </summary>
    Private Sub CtlStyles_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then StartSelect()
    End Sub

    ''' <summary>
    ''' Nothing is loaded while hidden, and the VisibleChanged handler calls this again on show.
    ''' Checks run in order and the first failure picks the message: no editor, then an empty
    ''' selection, then an element with styles disabled.
    ''' </summary>
    Friend Sub StartSelect()
        If Not Me.Visible Then Exit Sub
        If CurrentFrmPageEdit Is Nothing Then
            UserDesactivate(My.Resources.Text.Control._0115)
            Exit Sub
        End If
        If CurrentFrmPageEdit.Selected.Elements.Count = 0 Then
            UserDesactivate(My.Resources.Text.Control._0116)
            Exit Sub
        End If
        ' A single element with DisabledStyles blocks the whole selection; with three selected and
        ' one disabled, message 0117 is shown and nothing loads.
        For Each ElemCursor As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
            If ElemCursor.DisabledStyles Then
                UserDesactivate(My.Resources.Text.Control._0117)
                Exit Sub
            End If
        Next

        ' SaveModel and local export work only on Elements(0), so these two items are enabled only
        ' when exactly one element is selected.
        If CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
            BBISaveModel.Enabled = True
            BBIExport.Enabled = True
        Else
            BBISaveModel.Enabled = False
            BBIExport.Enabled = False
        End If

        ' The skin list loads first, then the CSS view, then the model buttons are set from the
        ' selected model, and only then is the panel revealed.
        CtlStylesSkins.LoadSkin(False, Nothing)
        LoadCss()
        ActivateButtonEdit()
        UserActivate()
    End Sub
    ''' <summary>
    ''' When every selected element has the same type, the combos use the zone set of the first
    ''' element's own skin. Otherwise a new StylesSkin is built from the first element and its zones
    ''' are used. The current zone name and state are preselected.
    ''' </summary>
    Friend Sub LoadCss()
        Dim StylesZonesFinal As Dictionary(Of String, WebElement.StylesManager.StylesZone)
        If Tools.WebElem.IsSelectedElementsSameType Then
            StylesZonesFinal = CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.StylesZones
        Else
            Dim FinalSkin As New WebElement.StylesManager.StylesSkin(CurrentFrmPageEdit.Selected.Elements(0))
            StylesZonesFinal = FinalSkin.StylesZones
        End If

        CtlStylesCss.LoadComboBoxZones(StylesZonesFinal, CurrentFrmPageEdit.Selected.ZoneName)
        CtlStylesCss.LoadComboBoxStates(CurrentFrmPageEdit.Selected.StyleState)

        'Chargement property grid
        Dim Styles As New Generic.List(Of WebElement.StylesManager.Styles)
        Dim StylesZones As New Generic.List(Of WebElement.StylesManager.StylesZone)
        ' Each element is looked up by the current zone name, and elements without that zone are
        ' skipped. With three selected and two having the zone, the grid receives two style sets.
        For Each ElemCursor As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
            Dim ElemStyleZone As WebElement.StylesManager.StylesZone = ElemCursor.StylesSkin.FindStylesZone(CurrentFrmPageEdit.Selected.ZoneName)
            If Not ElemStyleZone Is Nothing Then
                ' Indexing Styles by the current StyleState picks that state's style set for the
                ' grid.
                Styles.Add(ElemStyleZone.Styles(CurrentFrmPageEdit.Selected.StyleState))
                StylesZones.Add(ElemStyleZone)
            End If
        Next
        CtlStylesCss.LoadPropertyGrid(Styles)

        'UI disabled
        Dim UIDisabled As New Generic.List(Of String)
        ' Builds the union of disabled field names without duplicates. For example,
        ' {"color","width"} and {"width","margin"} give {"color","width","margin"}.
        For Each StylesZoneCursor As WebElement.StylesManager.StylesZone In StylesZones
            For Each KeyCursor As String In StylesZoneCursor.UIDisabled
                If Not UIDisabled.Contains(KeyCursor) Then
                    UIDisabled.Add(KeyCursor)
                End If
            Next
        Next
        CtlStylesCss.AllUIDisabledFieldName = UIDisabled
    End Sub

    ''' <summary>
    ''' The label is docked Fill, and BringToFront keeps it above any other child so the message is
    ''' visible.
    ''' </summary>
    Friend Sub UserDesactivate(ByVal Msg As String)
        BarStyles.Visible = False
        TabStyles.Visible = False
        _DesactivatedLabel.Text = Msg
        _DesactivatedLabel.Visible = True
        _DesactivatedLabel.BringToFront()
    End Sub
    Friend Sub UserActivate()
        BarStyles.Visible = True
        TabStyles.Visible = True
        _DesactivatedLabel.Visible = False
    End Sub

    ''' <summary>
    ''' Configures the message label once, adds it to the control and starts deactivated with empty
    ''' text until StartSelect runs.
    ''' </summary>
    Private Sub CtlStyles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Init desactivate label
        _DesactivatedLabel.Dock = Windows.Forms.DockStyle.Fill
        _DesactivatedLabel.TextAlign = Drawing.ContentAlignment.MiddleCenter
        _DesactivatedLabel.AutoSize = False
        ' Builds an italic variant of the label's current font.
        _DesactivatedLabel.Font = New Drawing.Font(_DesactivatedLabel.Font, Drawing.FontStyle.Italic)
        _DesactivatedLabel.ForeColor = Drawing.Color.Black
        Me.Controls.Add(_DesactivatedLabel)

        UserDesactivate("")
    End Sub


#End Region


#Region "Events Forms"

    ''' <summary>
    ''' Refreshes the page for the edited zone and state, then records the Update snapshot that
    ''' pairs with the Start snapshot taken in BeforeUpdate.
    ''' </summary>
    Private Sub CtlStylesCss_AfterUpdate() Handles CtlStylesCss.AfterUpdate
        CurrentFrmPageEdit.LiveUpdateStylesSelected(CtlStylesCss.SelectedZone.Name, CtlStylesCss.SelectedZoneState.StyleState)
        CurrentFrmPageEdit.AddSnapShootSelectedStyles(CtlStylesCss.SelectedZone.Name, CtlStylesCss.SelectedZoneState.StyleState, ZenleTro.Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.Update)
    End Sub

    ''' <summary>
    ''' Captures the styles of the selected zone and state before the edit so the change can be
    ''' paired with the Update snapshot.
    ''' </summary>
    Private Sub CtlStylesCss_BeforeUpdate() Handles CtlStylesCss.BeforeUpdate
        CurrentFrmPageEdit.AddSnapShootSelectedStyles(CtlStylesCss.SelectedZone.Name, CtlStylesCss.SelectedZoneState.StyleState, ZenleTro.Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.Start)
    End Sub

    Private Sub BBIDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIDelete.ItemClick
        StylesUtils.DeleteSelectedSkin()
    End Sub

    ''' <summary>
    ''' Does nothing with an empty selection; otherwise only the first selected element is saved as
    ''' a model.
    ''' </summary>
    Friend Sub SaveModel()
        If CurrentFrmPageEdit.Selected.Elements.Count < 1 Then Exit Sub
        StylesUtils.SaveModel(CurrentFrmPageEdit.Selected.Elements(0))
    End Sub

    Private Sub BBIReset_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIReset.ItemClick
        ' The reset runs only when the user answers Yes to the confirmation box.
        If ModMsgBoxRich.OEMsgBoxRich(ModMsgBoxRich.MsgBoxRichType.Confirm_YesNo, My.Resources.Text.MsgBox._0149, My.Resources.Text.MsgBox._0150, "", ZenleTro.Forms.FrmRichMsgBox.EnuRichMsgBoxImageType.Question, "", "", "") = ModMsgBoxRich.MsgBoxRichReturn.Yes Then
            ResetAllStylesZone()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same Start/Update snapshot bracketing as single edits, but through the overloads
    ''' that take no zone or state. Every selected element is reset, then the page is live-updated.
    ''' </summary>
    Private Sub ResetAllStylesZone()
        CurrentFrmPageEdit.AddSnapShootSelectedStyles(ZenleTro.Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.Start)
        For Each CurElem As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
            CurElem.StylesSkin.ResetStylesZone()
        Next
        CurrentFrmPageEdit.AddSnapShootSelectedStyles(ZenleTro.Forms.FrmPageEdit.SnapShoot.EnuSnapShootType.Update)
        CurrentFrmPageEdit.LiveUpdateStylesSelected()
    End Sub

    Private Sub BBICadreEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBICadreEdit.ItemClick
        OpenCadreEdit()
    End Sub

    ''' <summary>
    ''' Requires an editor and at least one selected element, then opens the frame skin editor
    ''' modally on the current page editor.
    ''' </summary>
    Friend Sub OpenCadreEdit()
        If CurrentFrmPageEdit Is Nothing Then Exit Sub
        If CurrentFrmPageEdit.Selected.Elements.Count <= 0 Then Exit Sub
        Dim ret As DialogResult
        Dim FrmCadreEdit As New WebElement.Editors.Form.FrmSkinEditFrame(CurrentFrmPageEdit)
        ret = FrmCadreEdit.ShowDialog
    End Sub

    Private Sub BBISaveModel_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBISaveModel.ItemClick
        SaveModel()
    End Sub

#End Region
#Region "Events UC"

    ''' <summary>
    ''' Applies the newly chosen zone through StylesUtils; the state combo is handled separately
    ''' below.
    ''' </summary>
    Private Sub ComboBoxZones_SelectedIndexChanged() Handles CtlStylesCss.ZoneChanged
        StylesUtils.ApplyStylesZone(CtlStylesCss.SelectedZone.Name)
    End Sub

    Private Sub ComboBoxStates_SelectedIndexChanged() Handles CtlStylesCss.ZoneStateChanged
        StylesUtils.ApplyStylesZoneState(CtlStylesCss.SelectedZoneState.StyleState)
    End Sub

    ''' <summary>
    ''' The previous page is hidden before the new one is shown because TabModelsApp and TabModels
    ''' share the same four items. In the reverse order, moving between them would leave those items
    ''' hidden.
    ''' </summary>
    Private Sub TabStyles_SelectedPageChanging(ByVal sender As System.Object, ByVal e As DevExpress.XtraTab.TabPageChangingEventArgs) Handles TabStyles.SelectedPageChanging
        DesactivateMenu(e.PrevPage)
        ActivateMenu(e.Page)
    End Sub

    ''' <summary>
    ''' A missing or unnamed page counts as TabModelsApp. A name not listed shows no items.
    ''' </summary>
    Private Sub ActivateMenu(ByVal XtraTabPage As DevExpress.XtraTab.XtraTabPage)
        Dim Name As String = String.Empty
        If XtraTabPage IsNot Nothing Then Name = XtraTabPage.Name
        If String.IsNullOrEmpty(Name) Then Name = "TabModelsApp"

        Select Case Name
            Case "TabModelsApp"
                BSI_import.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BSIExport.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BBIDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BBIEdit.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Case "TabCSS"
                BBISaveModel.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BBIReset.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BSITools.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BBIExport.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Case "TabModels"
                BSI_import.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BSIExport.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BBIDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BBIEdit.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End Select
    End Sub
    ''' <summary>
    ''' The export submenu, delete and edit are disabled when there is no selected model, when it is
    ''' named "Default" or when it is temporary.
    ''' </summary>
    Private Sub ActivateButtonEdit()
        Dim SelectedModel As WebElement.StylesManager.StylesSkinModel = WebElement.StylesManager.StylesUtils.GetSelectedModel
        If SelectedModel Is Nothing OrElse SelectedModel.UniqueName.Equals("Default") OrElse SelectedModel.IsTemporary Then
            BSIExport.Enabled = False
            BBIDelete.Enabled = False
            BBIEdit.Enabled = False
        Else
            BSIExport.Enabled = True
            BBIDelete.Enabled = True
            BBIEdit.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' A missing page or any unlisted name falls to Case Else, which hides all eight toolbar items.
    ''' </summary>
    Private Sub DesactivateMenu(ByVal XtraTabPage As XtraTabPage)
        Dim Name As String = String.Empty
        If XtraTabPage IsNot Nothing Then Name = XtraTabPage.Name
        Select Case Name
            Case "TabModelsApp"
                BSI_import.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BSIExport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BBIDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BBIEdit.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Case "TabCSS"
                BBISaveModel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BBIReset.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BSITools.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BBIExport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Case "TabModels"
                BSI_import.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BSIExport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BBIDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BBIEdit.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Case Else
                BBIDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BBISaveModel.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BBIReset.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BSITools.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BBIExport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BSI_import.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BSIExport.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BBIEdit.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        End Select
    End Sub

    ''' <summary>
    ''' Edits only a saved, non-temporary model. The dialog is shown only if the model file opens,
    ''' and it is disposed either way.
    ''' </summary>
    Private Sub BBIEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIEdit.ItemClick
        Dim SelectedModel As WebElement.StylesManager.StylesSkinModel = WebElement.StylesManager.StylesUtils.GetSelectedModel
        If SelectedModel Is Nothing Then Exit Sub
        If SelectedModel.IsTemporary Then Exit Sub
        Dim DLG As New WebElement.FrmUpdateSkin
        If DLG.OpenFile(SelectedModel.FilePath) Then DLG.ShowDialog()
        DLG.Dispose()
    End Sub

    Private Sub BBI_siteExport_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_siteExport.ItemClick
        StylesUtils.UploadModelToServer()
    End Sub

    Private Sub BBI_localExport_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_localExport.ItemClick
        ' Exports the first selected element only; it has no selection guard of its own.
        StylesUtils.SaveModelToFile(CurrentFrmPageEdit.Selected.Elements(0))
    End Sub

    Private Sub BBIImport_ItemClick_1(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBI_Import.ItemClick
        StylesUtils.ImportModels()
    End Sub

    Private Sub BBIWebImport_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIWebImport.ItemClick
        StylesUtils.OpenWebLibrary()
    End Sub

    ''' <summary>
    ''' Applies the chosen skin by its unique ID to every selected element, then recomputes the
    ''' model buttons because the selected model has changed.
    ''' </summary>
    Private Sub CtlStylesSkins_SelectedSkinChanged(ByRef DataSkin As ZenleTro.SydaLin.DataSkin) Handles CtlStylesSkins.SelectedSkinChanged
        WebElement.StylesManager.StylesUtils.ApplyModel(CurrentFrmPageEdit.Selected.Elements, DataSkin.UniqueID)
        ActivateButtonEdit()
    End Sub


#End Region


End Class
End Namespace
