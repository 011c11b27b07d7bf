' Handles the page management group of the ribbon for the page in the current editor: password
' protection, referencing, dev tools console, dictionary, source and sections. It also passes
' binding, setup and selection on to PMLanguage, PMListServerScripts and PMMediaQueries.
' StartSelect decides whether the group is visible and which security button can be used. The
' security handlers call StartSelect again after a change so the buttons follow the new state. The
' dialog handlers mark the page as updated only when their dialog reports a change.
Imports zenleTro.Tools
Imports zenleTro.WebSite
Imports zenleTro.Modules

Namespace Forms.Main.RibbonCore.RPPage
    Public NotInheritable Class RPGManagement

        ''' <summary>
        ''' Only PMLanguage gets event binding here; the other two helpers are only initialized and
        ''' refreshed.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementSecurityAdd.ItemClick, AddressOf BBIPageManagementSecurityAdd_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementSecurityDelete.ItemClick, AddressOf BBIPageManagementSecurityDelete_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementReferencement.ItemClick, AddressOf BBIPageManagementReferencement_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementConsole.ItemClick, AddressOf BBIPageManagementConsole_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementDictionary.ItemClick, AddressOf BBIPageManagementDictionary_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementSource.ItemClick, AddressOf BBIPageManagementSource_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageManagementSections.ItemClick, AddressOf BBIPageManagementSections_ItemClick
            PMLanguage.BindEvents()
        End Sub
        Friend Shared Sub Init()
            PMLanguage.Init()
            PMListServerScripts.Init()
            PMMediaQueries.Init()
        End Sub
        Friend Shared Sub StartSelect()
            If BaseForm.CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WYSIWYG Then
                BaseForm.CurrentFrmMain.RPGPageManagement.Visible = True
            Else
                BaseForm.CurrentFrmMain.RPGPageManagement.Visible = False
                ' Outside WYSIWYG the group is hidden, and this early exit skips the security and
                ' helper refreshes, leaving those controls as they were.
                Exit Sub
            End If

            ' Security buttons are enabled only for an administrator on a non-template page. Both
            ' operands of And are always evaluated.
            If GlobalConfiguration.IamADMIN() And Not BaseForm.CurrentFrmPageEdit.PageConnection.Page.IsTemplate Then

                ' A result of zero or more means the page path already has a protection entry, so
                ' only Delete is enabled; a negative result enables only Add.
                If GlobalConfiguration.HtAccess.ContainHtPwdProtectCde(BaseForm.CurrentFrmPageEdit.PageConnection.DataPagePath) >= 0 Then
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
        End Sub

        Private Shared Sub BBIPageManagementSections_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.XBody.ShowSectionsMediaEditor()
        End Sub

        Private Shared Sub BBIPageManagementSource_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If BaseForm.CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WYSIWYG Then
                BaseForm.CurrentFrmPageEdit.BrowserCodeEditor.Activate()
            End If
        End Sub

        Private Shared Sub BBIPageManagementDictionary_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' A Setoff snapshot is taken before the batch dialog opens. If the dialog updated
            ' anything, a Back snapshot follows and the page is marked updated; otherwise the last
            ' snapshot is removed.
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(Enu.EnuSnapShootType.Setoff)
            Dim _f = New zenleTro.WebElement.Editors.Form.FrmBatchLocalizable(BaseForm.CurrentFrmPageEdit, Nothing, WebElement.Common.LocalizableItemBase.EnuType.None)
            _f.ShowDialog()
            If _f.IsUpdated Then
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(Enu.EnuSnapShootType.Back)
                BaseForm.CurrentFrmPageEdit.PageUpdated = True
            Else

                BaseForm.CurrentFrmPageEdit.RemoveLastSnapShoot()
            End If

            ' The form is disposed here because closing a form shown with ShowDialog does not
            ' dispose it.
            _f.Dispose()

        End Sub

        Private Shared Sub BBIPageManagementConsole_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.BrowserEditor.ShowDevTools()
        End Sub
        Private Shared Sub BBIPageManagementSecurityAdd_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            ' AndAlso stops at a missing editor form before its PageConnection is read.
            If Not BaseForm.CurrentFrmPageEdit Is Nothing AndAlso Not BaseForm.CurrentFrmPageEdit.PageConnection.Page Is Nothing Then

                ' When protection is not possible, an info message is shown and nothing else
                ' happens.
                If Not WebElement.HtAccess.HtCdePwdProtect.IsPossible() Then
                    OEMsgBox(My.Resources.Text.Control._0180, MsgBoxType.Info, "")
                    Exit Sub
                End If
                Dim _f As String = BaseForm.CurrentFrmPageEdit.PageConnection.DataPagePath
                FrmHtPwdProtect.ShowDialog(_f, True)
                FrmHtPwdProtect.Dispose()
                ' StartSelect reads the protection state again, so Add and Delete reflect what the
                ' dialog did.
                StartSelect()
            End If
        End Sub
        Private Shared Sub BBIPageManagementSecurityDelete_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            If Not BaseForm.CurrentFrmPageEdit Is Nothing AndAlso Not BaseForm.CurrentFrmPageEdit.PageConnection.Page Is Nothing Then
                Dim _f As String = BaseForm.CurrentFrmPageEdit.PageConnection.DataPagePath
                ' Err shows an error and No exits silently; any other result goes on to save the
                ' file.
                Select Case GlobalConfiguration.HtAccess.DeleteCdePwdProtect(_f)
                    Case OESuccess.Err
                        OEMsgBox(My.Resources.Text.Control._0154, MsgBoxType.Err, "")
                        Exit Sub
                    Case OESuccess.No
                        Exit Sub
                End Select
                ' A failed save shows an error, but the buttons are still refreshed.
                If Not UIAction.Various.SaveHtAccess() Then OEMsgBox(My.Resources.Text.Control._0153, MsgBoxType.Err, "")
                StartSelect()
            End If

        End Sub
        Private Shared Sub BBIPageManagementReferencement_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim _p As WebElement.Page = BaseForm.CurrentFrmPageEdit.PageConnection.Page
            Dim _f As New FrmReferencement(_p, Nothing)
            _f.ShowDialog()
            ' The page is marked updated only if the dialog recorded; the bar title is refreshed
            ' either way.
            If _f.Recorded Then BaseForm.CurrentFrmPageEdit.PageUpdated = True
            _f.Dispose()
            BaseForm.CurrentFrmPageEdit.UpdateBarTitle()


        End Sub
    End Class
End Namespace
