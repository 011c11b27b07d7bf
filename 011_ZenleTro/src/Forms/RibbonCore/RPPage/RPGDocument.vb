' Wires the page-document ribbon items to the page being edited and keeps their state in line with
' it. BindEvents attaches the handlers to items on BaseForm.CurrentFrmMain. StartSelect then
' chooses which items show for the current BaseForm.CurrentFrmPageEdit and ends with
' UpdateSelectGrid. Grid settings live on the page object (GridActivate, GridWidth, GridHeight):
' handlers write them there and call ToJS.UpdateGrid so the browser editor redraws, and
' UpdateSelectGrid copies them back into the ribbon. Every handler reads both current forms at
' click time, so both must be set before any item is used.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports zenleTro.WebElement
Imports zenleTro.Modules
Imports DevExpress.XtraEditors
Imports zenleTro.Forms.Common
Imports zenleTro.WebElement.Tags

Namespace Forms.RibbonCore.RPPage
    Public NotInheritable Class RPGDocument

#Region "Init"

        ''' <summary>
        ''' Each call adds another handler, so calling this twice would run every action twice per
        ''' click; the main zoom button and all seven zoom menu items share one handler.
        ''' </summary>
        Friend Shared Sub BindEvents()

            AddHandler BaseForm.CurrentFrmMain.BBIPageDocumentSave.ItemClick, AddressOf BBIPageDocumentSave_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIDuplicateToTemplate.ItemClick, AddressOf BBIDuplicateToTemplate_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageDocumentRefresh.ItemClick, AddressOf BBIPageDocumentRefresh_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageDocumentZoom.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI50.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI75.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI100.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI125.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI150.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI175.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMZoomBBI200.ItemClick, AddressOf BBIPageDocumentZoom_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BSIPageDocumentGrid.Popup, AddressOf BSIPageDocumentGrid_Popup
            AddHandler BaseForm.CurrentFrmMain.BSIPageDocumentGrid.CloseUp, AddressOf BSIPageDocumentGrid_CloseUp
            AddHandler BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.EditValueChanged, AddressOf BEIPageDocumentGridWidth_EditValueChanged
            AddHandler BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.EditValueChanged, AddressOf BEIPageDocumentGridHeight_EditValueChanged
            AddHandler BaseForm.CurrentFrmMain.BBIPageDocumentGridActivate.ItemClick, AddressOf BEIPageDocumentGridActivate_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageDocumentGL.ItemClick, AddressOf BBIPageDocumentGL_ItemClick

        End Sub

        Friend Shared Sub Init()

        End Sub

#End Region

        Friend Shared Sub StartSelect()
            ''''GRID

            If BaseForm.CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WYSIWYG Then
                BaseForm.CurrentFrmMain.BBIPageDocumentZoom.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BaseForm.CurrentFrmMain.BSIPageDocumentGrid.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                BaseForm.CurrentFrmMain.BBIDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                BaseForm.CurrentFrmMain.BBIPageDocumentZoom.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BaseForm.CurrentFrmMain.BSIPageDocumentGrid.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                BaseForm.CurrentFrmMain.BBIDuplicateToTemplate.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            ' This runs after the editor-type check, so this branch sets the final visibility of
            ' BBIDuplicateToTemplate, next to BBIPageDocumentGL.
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
        ''' When the grid is active, the width and height editors show the page values and are
        ''' enabled, and the toggle offers to deactivate. When it is inactive, the editors are
        ''' disabled but keep their last values, and the toggle offers to activate.
        ''' </summary>
        Friend Shared Sub UpdateSelectGrid()
            If BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridActivate = True Then
                BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.BeginUpdate()
                ' Setting EditValue can raise EditValueChanged, whose handler writes the same
                ' number back to the page and calls ToJS.UpdateGrid.
                BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.EditValue = BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridWidth
                BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.Enabled = True
                BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.EndUpdate()
                BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.BeginUpdate()
                BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.EditValue = BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridHeight
                BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.Enabled = True
                BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.EndUpdate()
                BaseForm.CurrentFrmMain.BBIPageDocumentGridActivate.Caption = My.Resources.Text.Control._0343 'desactivate
                BaseForm.CurrentFrmMain.BBIPageDocumentGridActivate.Glyph = My.Resources.Image.Common.grid_desactivate
            Else
                BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.Enabled = False
                BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.Enabled = False
                BaseForm.CurrentFrmMain.BBIPageDocumentGridActivate.Caption = My.Resources.Text.Control._0344 'activate
                BaseForm.CurrentFrmMain.BBIPageDocumentGridActivate.Glyph = My.Resources.Image.Common.grid_activate
            End If
        End Sub

        ''' <summary>
        ''' Opening the grid submenu locks the browser editor UI, and CloseUp unlocks it, so the two
        ''' handlers must stay paired or the editor stays locked.
        ''' </summary>
        Private Shared Sub BSIPageDocumentGrid_Popup(sender As Object, e As EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.LockUI()
        End Sub

        Private Shared Sub BSIPageDocumentGrid_CloseUp(sender As Object, e As EventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.UnLockUI()
        End Sub

        Private Shared Sub BBIPageDocumentGL_ItemClick(sender As Object, e As ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.PririRioOpen()
        End Sub

        ''' <summary>
        ''' CInt converts the editor value: a value of Nothing becomes 0, and text that isn't
        ''' numeric throws here before the page or browser is touched.
        ''' </summary>
        Private Shared Sub BEIPageDocumentGridHeight_EditValueChanged(sender As Object, e As EventArgs)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridHeight = CInt(BaseForm.CurrentFrmMain.BEIPageDocumentGridHeight.EditValue)
            BaseForm.CurrentFrmPageEdit.ToJS.UpdateGrid()
        End Sub

        Private Shared Sub BEIPageDocumentGridWidth_EditValueChanged(sender As Object, e As EventArgs)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridWidth = CInt(BaseForm.CurrentFrmMain.BEIPageDocumentGridWidth.EditValue)
            BaseForm.CurrentFrmPageEdit.ToJS.UpdateGrid()
        End Sub
        ''' <summary>
        ''' Flips GridActivate, then refreshes the ribbon before the browser, so the caption, glyph
        ''' and editor enabling match the new state when the grid is redrawn. For example, True
        ''' becomes False: width and height are disabled and the toggle shows the activate text and
        ''' glyph.
        ''' </summary>
        Private Shared Sub BEIPageDocumentGridActivate_ItemClick(sender As Object, e As ItemClickEventArgs)
            If BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridActivate = True Then
                BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridActivate = False
            Else
                BaseForm.CurrentFrmPageEdit.PageConnection.Page.GridActivate = True
            End If
            UpdateSelectGrid()
            BaseForm.CurrentFrmPageEdit.ToJS.UpdateGrid()
        End Sub

        Private Shared Sub BBIPageDocumentSave_ItemClick(sender As Object, e As ItemClickEventArgs)
            WebSite.UIAction.PageEdit.SaveActive()
        End Sub

        ''' <summary>
        ''' Only an explicit Yes duplicates the page; any other answer returns with the page
        ''' untouched.
        ''' </summary>
        Private Shared Sub BBIDuplicateToTemplate_ItemClick(sender As Object, e As ItemClickEventArgs)
            Dim msgBoxAnswer As ModMsgBox.MsgBoxReturn = ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0346, ModMsgBox.MsgBoxType.Question_YesNo, "")  ''''' Are you sure to duplicate the page to a template ?

            Select Case msgBoxAnswer
                Case ModMsgBox.MsgBoxReturn.Yes
                    WebSite.UIAction.PageEdit.DuplicateCurrentPageToTemplate()
                Case Else
                    Exit Sub
            End Select

        End Sub

        Private Shared Sub BBIPageDocumentRefresh_ItemClick(sender As Object, e As ItemClickEventArgs)

            ' The template is reinitialized before the editor reloads, so the reload works on the
            ' reinitialized page.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.InitializePageTemplate(Nothing)
            BaseForm.CurrentFrmPageEdit.ReloadCurrentEditor()

        End Sub

        Private Shared Sub BBIPageDocumentClose_ItemClick(sender As Object, e As ItemClickEventArgs)
            WebSite.UIAction.PageEdit.Close("")
        End Sub

        ''' <summary>
        ''' The zoom value is the clicked item's Tag converted with CInt, which lets one handler
        ''' serve every zoom item; an item whose Tag isn't numeric makes CInt throw.
        ''' </summary>
        Private Shared Sub BBIPageDocumentZoom_ItemClick(sender As Object, e As ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.SetZoom(CInt(e.Item.Tag))
        End Sub

    End Class
End Namespace
