' Drives the main window's ribbon and dock panels from the state of the active page editor and
' handles the window's startup and activation. LoadCurrentSelection picks which contextual ribbon
' tabs are visible and selected, then lets each ribbon group and side panel refresh itself.
' RibbonControl_SelectedPageChanged and DockManager_ActivePanelChanged keep a ribbon tab and its
' matching dock panel selected together, and both hand focus back to the editor's browser
' afterwards. On first show, TimerStart runs once to bring the window forward, open the welcome
' page and open any project queued for automatic opening.
Imports zenleTro.Forms.Main.RibbonCore

Namespace Forms.Main
Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Obfus..."

#Region "Ribbon Public Method"
    Friend Sub ClearAllItemInBarSubItem(ByVal barSubItem As DevExpress.XtraBars.BarSubItem)

        ' The count is read once when the loop starts and index 0 is read on every pass, so with 3
        ' links it makes 3 passes, each taking the item of whichever link is now first.
        For i As Integer = 0 To barSubItem.ItemLinks.Count - 1
            Ribbon.Items.Remove(barSubItem.ItemLinks(0).Item)
        Next
        ' ClearLinks runs between BeginUpdate and EndUpdate so that any remaining links go away
        ' with a single layout refresh.
        barSubItem.BeginUpdate()
        barSubItem.ClearLinks()
        barSubItem.EndUpdate()
    End Sub
    Friend Sub ClearAllItemInPopupMenu(ByVal popupMenu As DevExpress.XtraBars.PopupMenu)

        ' Works the same way as ClearAllItemInBarSubItem: the items are first removed from the
        ' ribbon, then the menu's own links are cleared in one batch.
        For i As Integer = 0 To popupMenu.ItemLinks.Count - 1
            Ribbon.Items.Remove(popupMenu.ItemLinks(0).Item)
        Next
        popupMenu.BeginUpdate()
        popupMenu.ClearLinks()
        popupMenu.EndUpdate()
    End Sub

    ''' <summary>
    ''' Returns the ribbon to its no-project state by hiding the page tabs, the project groups, the
    ''' project buttons and the site panel, after stopping the style skins' web data worker.
    ''' </summary>
    Friend Sub CloseProject()
        Me.CtlStyles.CtlStylesSkins.AbordBWorkerWebData()
        Me.RPPage.Visible = False
        Me.RPStyles.Visible = False
        Me.BBIAppPrevisu.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.BBIAppSaveAll.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        Me.RPGProjectPages.Visible = False
        Me.RPGProjectManagement.Visible = False
        Me.RPGProjectPublication.Visible = False
        Me.RPGProjectTranslation.Visible = False
        ProjectButtonsVisibility(False)
        Me.DockPanelSite.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
    End Sub

#End Region

#Region "Select"
    Friend Sub LoadCurrentSelection()
        ' The application-level buttons are refreshed first, whether or not a page is open.
        Main.RibbonCore.App.all.StartSelect()

        If Not BaseForm.CurrentFrmPageEdit Is Nothing AndAlso Not BaseForm.CurrentFrmPageEdit.PageConnection.Page Is Nothing Then
            Me.RPPage.Visible = True
            Me.RPStyles.Visible = True
            Me.RPSelection.Visible = True

            ' Nothing selected, or the WebUser editor, leaves only the Page tab visible.
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 0 Or BaseForm.CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WebUser Then
                Me.RPStyles.Visible = False
                Me.RPSelection.Visible = False
                Me.Ribbon.SelectedPage = Me.RPPage
                Main.RibbonCore.RPPage.all.StartSelect()
            Else
                ' The checks run in order: the body element goes to the Page tab's styles group,
                ' and disabled styles outside a text range hide the Styles tab and show Selection.
                ' A text range shows Styles; any other element returns to the last tab the user
                ' chose.
                If BaseForm.CurrentFrmPageEdit.Selected.Elements.Item(0).IsXBody Then
                    Me.Ribbon.SelectedPage = Me.RPPage
                    Main.RibbonCore.RPPage.RPGStyles.StartSelect()
                ElseIf BaseForm.CurrentFrmPageEdit.Selected.DisabledStyles And Not BaseForm.CurrentFrmPageEdit.Selected.IsTextEditRange Then
                    Me.RPStyles.Visible = False
                    Me.Ribbon.SelectedPage = Me.RPSelection
                ElseIf BaseForm.CurrentFrmPageEdit.Selected.IsTextEditRange Then
                    Me.Ribbon.SelectedPage = Me.RPStyles
                Else
                    ' A pending toolbox drop leaves the selected tab unchanged and consumes the
                    ' drag data, so only the next selection restores the remembered tab.
                    If String.IsNullOrEmpty(Tools.ToolsBoxDragData) Then
                        If Me._OldElementRP Is Nothing Then
                            Me.Ribbon.SelectedPage = Me.RPStyles
                        Else
                            Me.Ribbon.SelectedPage = Me._OldElementRP
                        End If
                    Else
                        Tools.ToolsBoxDragData = Nothing
                    End If
                End If
                Main.RibbonCore.RPSelection.all.StartSelect()
                Main.RibbonCore.RPStyles.all.StartSelect()
            End If
        Else
            Me.RPPage.Visible = False
            Me.RPStyles.Visible = False
            Me.RPSelection.Visible = False
        End If

        ' The side panels refresh on every call, including when no page is open.
        Me.CtlToolsBox.StartSelect()
        Me.CtlStyles.StartSelect()
        Me.CtlProperty.StartSelect()
    End Sub
#End Region

#Region "UI"

    Friend Sub DesactivateUI()
    End Sub

    Friend Sub ActivateUI()
    End Sub

#End Region
#Region "Ribbon"
    ''' <summary>
    ''' Shows a tooltip for links inside menus. The item's own SuperTip is used first; otherwise a
    ''' tip is built from its hint text and the link's glyph. Nothing is shown if the item has
    ''' neither.
    ''' </summary>
    Private Sub RibbonHighlightedLinkChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.HighlightedLinkChangedEventArgs)
        ' If the current highlighted link was changed to the new highlighted link.
        If Not e.Link Is Nothing AndAlso e.Link.IsLinkInMenu AndAlso Not e.Link.Item Is Nothing Then
            ' Initialize new SuperToolTip object to display for the specified Ribbon control link. 
            Dim toolTip As DevExpress.Utils.SuperToolTip = Nothing
            If Not e.Link.Item.SuperTip Is Nothing Then
                toolTip = e.Link.Item.SuperTip
            Else
                If Not String.IsNullOrEmpty(e.Link.Item.Hint) Then
                    toolTip = New DevExpress.Utils.SuperToolTip
                    Dim toolItem As DevExpress.Utils.ToolTipItem = toolTip.Items.Add(e.Link.Item.Hint)
                    toolItem.Image = e.Link.Glyph
                End If
            End If
            If Not toolTip Is Nothing Then
                ' The tip sits at the link's right edge, one link height above its top. For a link
                ' whose screen bounds start at (200, 300) and whose size is 120 by 22, that gives
                ' (320, 278).
                Dim toolTipLocation As New Point(e.Link.ScreenBounds.X, e.Link.ScreenBounds.Y)
                toolTipLocation.X += e.Link.Bounds.Width
                toolTipLocation.Y -= e.Link.Bounds.Height

                ' Display a tooltip belonging to the current link 
                ' for the specified Ribbon control. 
                'https://www.devexpress.com/Support/Center/Question/Details/E516/how-to-display-a-custom-superipstip-for-a-ribbon-control-item
                Dim ti As New DevExpress.Utils.ToolTipControlInfo(MousePosition, "")
                ti.SuperTip = toolTip
                ti.ToolTipPosition = toolTipLocation
                ToolTipCPM.ShowHint(ti)
            End If
        Else
            ' Any highlight that is not a menu link hides the current hint.
            ToolTipCPM.HideHint()
        End If
    End Sub
#End Region

#End Region

#Region "View"

    Private Sub FrmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Both timers start only once the form is on screen, so the startup work in
        ' TimerStart_Tick runs after the first paint.
        TimerStart.Enabled = True
        TimerError.Enabled = True
    End Sub

    Private Sub TimerStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerStart.Tick
        ' Disabling the timer first makes the startup sequence run only once.
        TimerStart.Enabled = False
        ' Setting TopMost briefly and then clearing it brings the window in front of other windows
        ' without keeping it on top.
        Me.TopMost = True
        Me.Activate()
        zenleTro.WebApp.FrmWebApp.Open(zenleTro.WebApp.CtlWebApp.AppPage.Welcome)
        Me.TopMost = False

        AutoOpenProject()

        Tools.Various.GanalyticsTracking(Tools.Various.EnuGTrackMode.Start, "")
    End Sub


    Private Sub AutoOpenProject()
        ' Only a path ending in ".ope", compared in lower case, is opened. The queued path is
        ' cleared whether or not it was opened, so it is handled at most once.
        If Not String.IsNullOrEmpty(Tools.AutoOpenProject) Then
            Dim ope As New OEIO.FileInfo(Tools.AutoOpenProject, True, True)
            If ope.IsValide() AndAlso ope.Extension(True, True).ToLower.Equals(".ope") Then
                zenleTro.WebSite.WebSite.Open(ope.FullName(True, True), False)
            End If
            Tools.AutoOpenProject = String.Empty
        End If
    End Sub

    Private Sub TimerError_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerError.Tick
        OEBug.ShowLastTimer(Me.TimerError)
    End Sub

    Private Sub CheckAppLanguages()
        ' Any culture other than "fr" or "en" leaves both language buttons as they were.
        Select Case Tools.ApplicationConfig.Culture
            Case "fr"
                Me.BSIAppLanguagesFR.Down = True

            Case "en"
                Me.BSIAppLanguagesEN.Down = True

        End Select
    End Sub

    Private Sub BSIAppLanguagesFR_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BSIAppLanguagesFR.ItemClick
        ' Choosing the culture already in use does nothing. Otherwise only the stored setting
        ' changes here and the user is shown information message _0194.
        If Tools.ApplicationConfig.Culture.Equals("fr") Then : Exit Sub : End If

        Tools.ApplicationConfig.Culture = "fr"
        Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0194, Modules.ModMsgBox.MsgBoxType.Info, "")
    End Sub

    Private Sub BSIAppLanguagesEN_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BSIAppLanguagesEN.ItemClick
        If Tools.ApplicationConfig.Culture.Equals("en") Then : Exit Sub : End If

        Tools.ApplicationConfig.Culture = "en"
        Modules.ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0194, Modules.ModMsgBox.MsgBoxType.Info, "")
    End Sub

    Private Sub RibbonControl_SelectedPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RibbonControl.SelectedPageChanged
        If BaseForm.CurrentFrmPageEdit Is Nothing Then : Exit Sub : End If
        ' Each tab brings its dock panel forward, but only if that panel and its parent panel are
        ' visible.
        Select Case RibbonControl.SelectedPage.Name
            Case Is = "RPPage", "RPSite"
                If PanelIsVisible(Me.DockPaneElements) Then
                    Me.DockPaneElements.DockManager.ActivePanel = Me.DockPaneElements
                End If
            Case Is = "RPStyles"
                Me._OldElementRP = Me.RPStyles
                If PanelIsVisible(Me.DockPanelStyles) Then
                    Me.DockPaneElements.DockManager.ActivePanel = Me.DockPanelStyles
                End If
            Case Is = "RPSelection"
                ' Selection is remembered only while the Styles tab is visible, so a Selection tab
                ' forced by disabled styles does not replace the user's choice.
                If Me.RPStyles.Visible Then
                    Me._OldElementRP = Me.RPSelection
                End If
                If PanelIsVisible(Me.DockPanelProperty) Then
                    Me.DockPaneElements.DockManager.ActivePanel = Me.DockPanelProperty
                End If
        End Select
        BaseForm.CurrentFrmPageEditSetBrowserFocus()
    End Sub

    ''' <summary>
    ''' Returns True when the panel is visible and it either has no parent panel or its parent is
    ''' visible too. Every other case reaches the end and returns the default, False.
    ''' </summary>
    Private Function PanelIsVisible(ByVal panel As DevExpress.XtraBars.Docking.DockPanel) As Boolean
        If panel.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible Then
            If Not panel.ParentPanel Is Nothing Then
                If panel.ParentPanel.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible Then
                    Return True
                End If
            Else
                Return True
            End If
        End If
    End Function

    Private Sub DockManager_ActivePanelChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.ActivePanelChangedEventArgs) Handles DockManager.ActivePanelChanged
        If Not e.Panel Is Nothing Then
            If BaseForm.CurrentFrmPageEdit Is Nothing Then : Exit Sub : End If
            ' This is the reverse of RibbonControl_SelectedPageChanged: each panel selects its
            ' tab, but only if that tab is visible. A null panel is ignored.
            Select Case e.Panel.Name
                Case Is = "DockPaneElements"
                    If Me.RPPage.Visible Then
                        ' The Site tab is left selected, because it also belongs to the elements
                        ' panel.
                        If Not Me.Ribbon.SelectedPage.Name.Equals("RPSite") Then
                            Me.Ribbon.SelectedPage = Me.RPPage
                        End If
                    End If
                Case Is = "DockPanelStyles"
                    If Me.RPStyles.Visible Then
                        Me.Ribbon.SelectedPage = Me.RPStyles
                    End If
                Case Is = "DockPanelProperty"
                    If Me.RPSelection.Visible Then
                        Me.Ribbon.SelectedPage = Me.RPSelection
                    End If
            End Select
            BaseForm.CurrentFrmPageEditSetBrowserFocus()
        End If
    End Sub

    Private Sub BBIAppLike_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIAppLike.ItemClick
        Process.Start(zenleTro.Tools.Path.GetExternalUrl("like"))
    End Sub

#Region "Xtra tab MDI"
    Private Sub XtraTabbedMdiManager_PageAdded(ByVal sender As Object, ByVal e As DevExpress.XtraTabbedMdi.MdiTabPageEventArgs) Handles XtraTabbedMdiManager.PageAdded
        ' Only page editor tabs get a tooltip, built from the page's title and description in the
        ' page's own culture.
        If TypeOf e.Page.MdiChild Is FrmPageEdit Then
            Dim pagerp As WebElement.Page = CType(e.Page.MdiChild, Forms.Main.FrmPageEdit).PageConnection.Page
            e.Page.Tooltip = String.Format(My.Resources.Text.Control._0295, pagerp.Title.GetValue(pagerp.Culture), pagerp.Description.GetValue(pagerp.Culture))
            e.Page.TooltipIconType = DevExpress.Utils.ToolTipIconType.Information
            e.Page.TooltipTitle = My.Resources.Text.Control._0296
        End If
    End Sub

    Private Sub XtraTabbedMdiManager_PageRemoved(ByVal sender As Object, ByVal e As DevExpress.XtraTabbedMdi.MdiTabPageEventArgs) Handles XtraTabbedMdiManager.PageRemoved
        ' Closing the last tab puts the main form into its empty-tab state.
        If XtraTabbedMdiManager.Pages.Count = 0 Then
            BaseForm.SetFrmMainEmptyTab()
        End If
    End Sub
#End Region

    Private Sub FrmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Tools.Frm.Wait.ActivateTop()

        ' The queued path is copied and cleared before the update runs. If another Activated event
        ' is raised during the update, it finds the path empty and does not start the update
        ' again.
        If Not String.IsNullOrEmpty(zenleTro.Tools.AutoUpdateElementsGeneric) Then
            Dim CurrentUpdatePath As String = zenleTro.Tools.AutoUpdateElementsGeneric
            zenleTro.Tools.AutoUpdateElementsGeneric = Nothing
            LoaderElementsLibrary.UpdateElementsGeneric(CurrentUpdatePath, True)
        End If

    End Sub

    Private Sub FrmMain_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Tools.Frm.Wait.DeactivateTop()
    End Sub
#End Region

End Class
End Namespace
