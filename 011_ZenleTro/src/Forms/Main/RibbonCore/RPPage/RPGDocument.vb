' Connects the document group of the page ribbon to the page open in the current page editor form,
' covering save, duplicate to template, refresh, zoom and the layout grid. BindEvents attaches the
' handlers. StartSelect sets which items are visible for the editor type and the page, then calls
' UpdateSelectGrid. The grid handlers first write their setting to the page object, then refresh
' the ribbon through UpdateSelectGrid where needed, then call ToJS.UpdateGrid. Every handler reads
' BaseForm.CurrentFrmMain and BaseForm.CurrentFrmPageEdit, so both must be set when an event
' fires.
Imports zenleTro.Tools
Imports zenleTro.Modules

Namespace Forms.Main.RibbonCore.RPPage
    Public NotInheritable Class RPGDocument

        ''' <summary>
        ''' Call this once: each AddHandler adds another subscription, so a second call would run
        ''' every handler twice per click.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler BaseForm.CurrentFrmMain.BBIPageDocumentSave.ItemClick, AddressOf BBIPageDocumentSave_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIDuplicateToTemplate.ItemClick, AddressOf BBIDuplicateToTemplate_ItemClick

            AddHandler BaseForm.CurrentFrmMain.BBIPageDocumentRefresh.ItemClick, AddressOf BBIPageDocumentRefresh_ItemClick

            AddHandler BaseForm.CurrentFrmMain.BBIPageDocumentZoom.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            ' All seven zoom menu items share one handler, which takes the zoom value from the
            ' clicked item's Tag.
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI50.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI75.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI100.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI125.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI150.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI175.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI200.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick

            ' Popup and CloseUp work as a pair, so the editor UI is locked only while the grid
            ' submenu is open.
            AddHandler BaseForm.CurrentFrmMain.BSIPageDocumentGrid.Popup, AddressOf BSIPageDocumentGrid_Popup
            AddHandler BaseForm.CurrentFrmMain.BSIPageDocumentGrid.CloseUp, AddressOf BSIPageDocumentGrid_CloseUp

            AddHandler BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.EditValueChanged, AddressOf BEIPageDocumentGridWidth_EditValueChanged
            AddHandler BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.EditValueChanged, AddressOf BEIPageDocumentGridHeight_EditValueChanged

            AddHandler BaseForm.CurrentFrmMain.BBIPageDocumentGridActivate.ItemClick, AddressOf BEIPageDocumentGridActivate_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageDocumentGL.ItemClick, AddressOf BBIPageDocumentGL_ItemClick
        End Sub
        Friend Shared Sub Init()
        End Sub
        Friend Shared Sub StartSelect()
            ' The zoom and grid menus are shown only in the WYSIWYG editor.
            If BaseForm.CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WYSIWYG Then
                BaseForm.CurrentFrmMain.BBIPageDocumentZoom.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BaseForm.CurrentFrmMain.BSIPageDocumentGrid.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BaseForm.CurrentFrmMain.BBIDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                BaseForm.CurrentFrmMain.BBIPageDocumentZoom.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BaseForm.CurrentFrmMain.BSIPageDocumentGrid.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BaseForm.CurrentFrmMain.BBIDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If
            ' This check runs after the editor-type check and sets the duplicate button again. Its
            ' final visibility therefore depends only on whether the page is a template: hidden
            ' for templates and shown otherwise, in any editor type.
            If BaseForm.CurrentFrmPageEdit.PageConnection.Page.IsTemplate Then
                BaseForm.CurrentFrmMain.BBIDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BaseForm.CurrentFrmMain.BBIPageDocumentGL.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Else
                BaseForm.CurrentFrmMain.BBIDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BaseForm.CurrentFrmMain.BBIPageDocumentGL.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If
            UpdateSelectGrid()
        End Sub

        ''' <summary>
        ''' Copies Page.GridActivate into the ribbon. When the grid is on, the size editors show the
        ''' page's grid size and are enabled, and the toggle button offers deactivation. When it is
        ''' off, the editors are disabled but keep their last values, and the button offers
        ''' activation.
        ''' </summary>
        Friend Shared Sub UpdateSelectGrid()
            If BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridActivate Then
                ' BeginUpdate and EndUpdate bracket the value change and the enabled change so the
                ' bar item applies them as one update.
                BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.BeginUpdate()
                BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.EditValue = BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridWidth
                BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.Enabled = True
                BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.EndUpdate()

                BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.BeginUpdate()
                BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.EditValue = BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridHeight
                BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.Enabled = True
                BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.EndUpdate()

                BaseForm.CurrentFrmMain.BBIPageDocumentGridActivate.Caption = My.Resources.Text.Control._0343
                BaseForm.CurrentFrmMain.BBIPageDocumentGridActivate.Glyph = My.Resources.Image.Common.grid_desactivate

            Else
                BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.Enabled = False

                BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.Enabled = False

                BaseForm.CurrentFrmMain.BBIPageDocumentGridActivate.Caption = My.Resources.Text.Control._0344
                BaseForm.CurrentFrmMain.BBIPageDocumentGridActivate.Glyph = My.Resources.Image.Common.grid_activate

            End If


        End Sub

        Private Shared Sub BSIPageDocumentGrid_Popup(ByVal sender As Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.LockUI()
        End Sub

        Private Shared Sub BSIPageDocumentGrid_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.UnLockUI()
        End Sub

        Private Shared Sub BBIPageDocumentGL_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.PririRioOpen()
        End Sub

        Private Shared Sub BEIPageDocumentGridHeight_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' CInt converts the editor value. Nothing gives 0, a half value rounds to even (12.5
            ' becomes 12), and non-numeric text throws. The page is changed before the editor grid
            ' is refreshed.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridHeight = CInt(BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.EditValue)
            BaseForm.CurrentFrmPageEdit.ToJS.UpdateGrid()
        End Sub

        Private Shared Sub BEIPageDocumentGridWidth_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Uses the same conversion and order as the height handler, here for the grid width.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridWidth = CInt(BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.EditValue)
            BaseForm.CurrentFrmPageEdit.ToJS.UpdateGrid()
        End Sub

        Private Shared Sub BEIPageDocumentGridActivate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Flips the flag, then refreshes the ribbon, then the editor. For example, with the
            ' grid off, a click sets GridActivate to True, enables both size editors and swaps the
            ' button's caption and glyph.
            If BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridActivate Then
                BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridActivate = False
            Else
                BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridActivate = True
            End If
            UpdateSelectGrid()
            BaseForm.CurrentFrmPageEdit.ToJS.UpdateGrid()
        End Sub

        Private Shared Sub BBIPageDocumentSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.UIAction.PageEdit.SaveActive()
        End Sub

        Private Shared Sub BBIDuplicateToTemplate_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Any answer other than Yes leaves the page untouched.
            Dim _r As MsgBoxReturn = OEMsgBox(My.Resources.Text.MsgBox._0346, MsgBoxType.Question_YesNo, "")
            If _r = MsgBoxReturn.Yes Then
                WebSite.UIAction.PageEdit.DuplicateCurrentPageToTemplate()
            End If
        End Sub

        Private Shared Sub BBIPageDocumentRefresh_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The page template is initialized again before the editor reloads, so the reload
            ' shows the re-initialized page.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.InitializePageTemplate(Nothing)
            BaseForm.CurrentFrmPageEdit.ReloadCurrentEditor()
        End Sub
        Private Shared Sub BBIPageDocumentClose_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            WebSite.UIAction.PageEdit.Close("")
        End Sub
        Private Shared Sub BBIPageDocumentZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' CInt on the Tag: a missing Tag gives 0 and a non-numeric Tag throws, so every zoom
            ' item needs a numeric Tag.
            BaseForm.CurrentFrmPageEdit.SetZoom(CInt(e.Item.Tag))
        End Sub

    End Class
End Namespace
