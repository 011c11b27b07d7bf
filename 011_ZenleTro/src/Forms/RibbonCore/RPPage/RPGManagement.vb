' Drives the page-management ribbon items for the page open in BaseForm.CurrentFrmPageEdit:
' password protection, referencing, console, dictionary, source panel and sections. It also passes
' BindEvents, Init and StartSelect on to the PMLanguage, PMListServerScripts and PMMediaQueries
' helpers. StartSelect recomputes the group's state and theirs from the current page. Handlers
' that change protection call StartSelect again so the Add and Delete buttons follow the htaccess
' state. Dialogs that edit the page set PageUpdated only when they report a change.
Imports zenleTro.WebElement
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking
Imports zenleTro.Modules
Imports DevExpress.XtraEditors

Namespace Forms.RibbonCore.RPPage
    Public NotInheritable Class RPGManagement

#Region "Initialize"

        Friend Shared Sub BindEvents()

            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementSecurityAdd.ItemClick, AddressOf BBIPageManagementSecurityAdd_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementSecurityDelete.ItemClick, AddressOf BBIPageManagementSecurityDelete_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementReferencement.ItemClick, AddressOf BBIPageManagementReferencement_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementConsole.ItemClick, AddressOf BBIPageManagementConsole_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementDictionary.ItemClick, AddressOf BBIPageManagementDictionary_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementSource.ItemClick, AddressOf BBIPageManagementSource_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementSections.ItemClick, AddressOf BBIPageManagementSections_ItemClick

            ' Only PMLanguage has events bound here; the other two helpers are only initialized in
            ' Init.
            PMLanguage.BindEvents()

        End Sub

        Friend Shared Sub Init()

            PMLanguage.Init()

            PMListServerScripts.Init()

            PMMediaQueries.Init()

        End Sub

#End Region

        Friend Shared Sub StartSelect()

            ' Everything below needs CurrentFrmMain; when it is Nothing, no ribbon state is
            ' changed.
            If Not BaseForm.CurrentFrmMain Is Nothing Then

                ' For non-WYSIWYG editors the group is hidden and the method exits early, so the
                ' security, language, script, media-query and source states are left as they were.
                If BaseForm.CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WYSIWYG Then
                    BaseForm.CurrentFrmMain.RPGPageManagement.Visible = True
                Else
                    BaseForm.CurrentFrmMain.RPGPageManagement.Visible = False
                    Exit Sub
                End If

                ' Security buttons are offered only when a global configuration exists, its
                ' IamADMIN flag is set and the page isn't a template; in every other case both are
                ' disabled.
                If Not Tools.Common.GlobalConfiguration Is Nothing AndAlso Tools.Common.GlobalConfiguration.IamADMIN = True AndAlso Not BaseForm.CurrentFrmPageEdit.PageConnection.Page.IsTemplate Then
                    ' A result of 0 or more means the page path already has a protection entry, so
                    ' only Delete is enabled; a negative result enables only Add. For example, a
                    ' result of 2 gives Add off and Delete on, while -1 gives Add on and Delete
                    ' off.
                    If Tools.Common.GlobalConfiguration.HtAccess.ContainHtPwdProtectCde(BaseForm.CurrentFrmPageEdit.PageConnection.DataPagePath) >= 0 Then
                        BaseForm.CurrentFrmMain.BBIPageManagementSecurityAdd.Enabled = False
                        BaseForm.CurrentFrmMain.BBIPageManagementSecurityDelete.Enabled = True
                    Else
                        BaseForm.CurrentFrmMain.BBIPageManagementSecurityAdd.Enabled = True
                        BaseForm.CurrentFrmMain.BBIPageManagementSecurityDelete.Enabled = False
                    End If
                Else
                    BaseForm.CurrentFrmMain.BBIPageManagementSecurityAdd.Enabled = False
                    BaseForm.CurrentFrmMain.BBIPageManagementSecurityDelete.Enabled = False
                End If

                PMLanguage.StartSelect(BaseForm.CurrentFrmMain.BBIPageManagementLanguage)

                PMListServerScripts.StartSelect()

                PMMediaQueries.StartSelect()

                ' Down mirrors the code dock panel, so the toggle reflects a panel that was opened
                ' or closed by other means.
                If BaseForm.CurrentFrmMain.DockPanelCode.Visibility = Docking.DockVisibility.Visible Then
                    BaseForm.CurrentFrmMain.BBIPageManagementSource.Down = True
                Else
                    BaseForm.CurrentFrmMain.BBIPageManagementSource.Down = False
                End If

            End If

        End Sub

        Private Shared Sub BBIPageManagementSections_ItemClick(sender As Object, e As ItemClickEventArgs)
            BaseForm._CurrentFrmPageEdit.PageConnection.Page.XBody.ShowSectionsMediaEditor()
        End Sub

        Private Shared Sub BBIPageManagementSource_ItemClick(sender As Object, e As ItemClickEventArgs)
            ' Any exception from closing the panel is swallowed, so the toggle never raises on
            ' close.
            If BaseForm.CurrentFrmMain.DockPanelCode.Visibility = Docking.DockVisibility.Visible Then
                Try
                    BaseForm.CurrentFrmMain.DockPanelCode.Close()
                Catch ex As Exception
                End Try
            Else
                ' The panel is shown before it is loaded. If elements are selected, the code
                ' editor then moves to the first one's ID; with no selection, no ID is selected.
                BaseForm.CurrentFrmMain.DockPanelCode.Show()
                BaseForm.LoadDockPanelCode()
                If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count > 0 Then
                    BaseForm.CurrentFrmPageEdit.CtlCodePageEditor.SelectHtmlID(BaseForm.CurrentFrmPageEdit.Selected.Elements(0).ID)
                End If
            End If
        End Sub

        Private Shared Sub BBIPageManagementDictionary_ItemClick(sender As Object, e As ItemClickEventArgs)
            ' A Before snapshot is taken ahead of the dialog. On update, an After snapshot follows
            ' and the page is marked changed. Otherwise RemoveLastSnapShoot drops that Before
            ' entry, so an unchanged dialog leaves no snapshot behind. IsUpdated is read before
            ' the form is disposed.
            BaseForm._CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
            Dim frm As New WebElement.Editors.Form.FrmBatchLocalizable(BaseForm._CurrentFrmPageEdit, Nothing, WebElement.Common.LocalizableItemBase.EnuType.None)
            frm.ShowDialog()
            If frm.IsUpdated Then
                BaseForm._CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                BaseForm._CurrentFrmPageEdit.PageUpdated = True
            Else
                BaseForm._CurrentFrmPageEdit.RemoveLastSnapShoot()
            End If
            frm.Dispose()
        End Sub

        Private Shared Sub BBIPageManagementConsole_ItemClick(sender As Object, e As ItemClickEventArgs)

            BaseForm.CurrentFrmPageEdit.BrowserEditor.ShowDevTools()

        End Sub

        Private Shared Sub BBIPageManagementSecurityAdd_ItemClick(sender As Object, e As ItemClickEventArgs)

            ' Runs only with a page edit form and a loaded page. If password protection isn't
            ' possible, an info box is shown and nothing else happens.
            If Not BaseForm.CurrentFrmPageEdit Is Nothing AndAlso Not BaseForm.CurrentFrmPageEdit.PageConnection.Page Is Nothing Then

                If WebElement.HtAccess.HtCdePwdProtect.IsPossible = False Then OEMsgBox(My.Resources.Text.Control._0180, ModMsgBox.MsgBoxType.Info, "") : Exit Sub

                Dim relativeHtmlFile As String = BaseForm.CurrentFrmPageEdit.PageConnection.DataPagePath

                ' This uses the My.Forms default instance; disposing it after the dialog makes the
                ' next use get a fresh one. StartSelect then re-reads the htaccess state so Add
                ' and Delete switch.
                My.Forms.FrmHtPwdProtect.ShowDialog(relativeHtmlFile, True)
                My.Forms.FrmHtPwdProtect.Dispose()

                StartSelect()

            End If

        End Sub

        Private Shared Sub BBIPageManagementSecurityDelete_ItemClick(sender As Object, e As ItemClickEventArgs)

            If Not BaseForm.CurrentFrmPageEdit Is Nothing AndAlso Not BaseForm.CurrentFrmPageEdit.PageConnection.Page Is Nothing Then

                Dim relativeHtmlFile As String = BaseForm.CurrentFrmPageEdit.PageConnection.DataPagePath

                Dim success As OESuccess = Tools.Common.GlobalConfiguration.HtAccess.DeleteCdePwdProtect(relativeHtmlFile)

                ' Err shows the no-protection message and returns without refreshing the ribbon.
                ' Yes saves the htaccess file, shows an error if that fails, and calls StartSelect
                ' either way. Any other result does nothing.
                Select Case success
                    Case OESuccess.Err
                        OEMsgBox(My.Resources.Text.Control._0154, ModMsgBox.MsgBoxType.Err, "") '"Error - No protection found"        
                        Exit Sub
                    Case OESuccess.Yes
                        If Not WebSite.UIAction.Various.SaveHtAccess() Then OEMsgBox(My.Resources.Text.Control._0153, ModMsgBox.MsgBoxType.Err, "") 'Error while saving htaccess file
                        StartSelect()
                End Select

            End If
        End Sub

        Private Shared Sub BBIPageManagementReferencement_ItemClick(sender As Object, e As ItemClickEventArgs)

            Dim cPage As WebElement.Page = BaseForm.CurrentFrmPageEdit.PageConnection.Page

            Dim frm As New FrmReferencement(cPage, Nothing)
            frm.ShowDialog()

            ' Only a recorded dialog marks the page updated, but UpdateBarTitle runs in every
            ' case, after the form is disposed.
            If frm.Recorded Then BaseForm.CurrentFrmPageEdit.PageUpdated = True

            frm.Dispose()

            BaseForm.CurrentFrmPageEdit.UpdateBarTitle()

        End Sub

    End Class
End Namespace
