' Drives the page management group: the htaccess password protection buttons, the FrmReferencement
' dialog and the language and server-script menus. StartSelect sets button visibility from admin
' rights, the page's template status and whether its data path is already protected. It then
' refreshes both menus. The add and delete handlers call it again so the buttons follow the new
' protection state.
Namespace Forms.Main.RibbonCore.RPPage

    Public NotInheritable Class RPGManagement
        Friend Shared Sub BindEvents()
            AddHandler FrmMain.BBIPageManagementSecurityAdd.ItemClick, AddressOf BBIPageManagementSecurityAdd_ItemClick
            AddHandler FrmMain.BBIPageManagementSecurityDelete.ItemClick, AddressOf BBIPageManagementSecurityDelete_ItemClick
            AddHandler FrmMain.BBIPageManagementReferencement.ItemClick, AddressOf BBIPageManagementReferencement_ItemClick
            ' Only PMLanguage needs events bound here; server-script items get their handlers when
            ' they are created.
            PMLanguage.BindEvents()
        End Sub
        Friend Shared Sub Init()
            PMLanguage.Init()
            PMListServerScripts.Init()
        End Sub

        Friend Shared Sub StartSelect()
            ' And evaluates both operands, so the current page is read even for non-admins and
            ' must exist.
            If Tools.Common.GlobalConfiguration.IamADMIN _
                And Not BaseForm.CurrentFrmPageEdit.PageConnection.Page.IsTemplate Then
                'Si l'utilisateur est connecté en tant qu'admin

                If Tools.Common.GlobalConfiguration.HtAccess.IsSecure(BaseForm.CurrentFrmPageEdit.PageConnection.DataPagePath) Then
                    '--> Si la page courante contient une protection htacces
                    FrmMain.BBIPageManagementSecurityAdd.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.SmallWithoutText
                    ' On a protected page the add button shrinks to an icon and the delete button
                    ' appears beside it.
                    FrmMain.BBIPageManagementSecurityAdd.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    FrmMain.BBIPageManagementSecurityDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                Else
                    '--> Page sans protection 
                    FrmMain.BBIPageManagementSecurityAdd.RibbonStyle = DevExpress.XtraBars.Ribbon.RibbonItemStyles.Large
                    FrmMain.BBIPageManagementSecurityAdd.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    FrmMain.BBIPageManagementSecurityDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                End If

            Else
                FrmMain.BBIPageManagementSecurityAdd.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                FrmMain.BBIPageManagementSecurityDelete.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If

            PMLanguage.StartSelect(FrmMain.BBIPageManagementLanguage)
            PMListServerScripts.StartSelect()
        End Sub


        Private Shared Sub BBIPageManagementSecurityAdd_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            If BaseForm.CurrentFrmPageEdit.PageConnection.Page Is Nothing Then Exit Sub

            If Not WebElement.HtAccess.HtCdePwdProtect.IsPossible Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0180, Modules.ModMsgBox.MsgBoxType.Info, "")
                Exit Sub
            End If

            Dim sPagePath As String = BaseForm.CurrentFrmPageEdit.PageConnection.DataPagePath
            FrmHtPwdProtect.ShowDialog(sPagePath, True)
            ' Disposing the default form instance means the next click gets a fresh one.
            FrmHtPwdProtect.Dispose()
            ' Reruns StartSelect so the delete button and add style follow the new protection
            ' state.
            StartSelect()
        End Sub

        Private Shared Sub BBIPageManagementSecurityDelete_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub
            If BaseForm.CurrentFrmPageEdit.PageConnection.Page Is Nothing Then Exit Sub

            Dim sPagePath As String = BaseForm.CurrentFrmPageEdit.PageConnection.DataPagePath
            ' Err shows an error and No stops silently; any other result goes on to SaveHtAccess.
            Select Case Tools.Common.GlobalConfiguration.HtAccess.DeleteCdePwdProtect(sPagePath)
                Case OESuccess.Err
                    Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0154, Modules.ModMsgBox.MsgBoxType.Err, "")
                    Exit Sub
                Case OESuccess.No
                    Exit Sub
            End Select

            If Not WebSite.UIAction.Various.SaveHtAccess() Then
                Modules.ModMsgBox.OEMsgBox(My.Resources.Text.Control._0153, Modules.ModMsgBox.MsgBoxType.Err, "")
            End If

            ' Also runs when SaveHtAccess fails.
            StartSelect()
        End Sub

        Private Shared Sub BBIPageManagementReferencement_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim Page As ZenleTro.WebElement.Page = BaseForm.CurrentFrmPageEdit.PageConnection.Page
            Dim Form As New FrmReferencement(Page)
            ' Only an OK result flags the page as updated; cancelling leaves PageUpdated as it
            ' was.
            If Form.ShowDialog = Windows.Forms.DialogResult.OK Then
                BaseForm.CurrentFrmPageEdit.PageUpdated = True
            End If
            Form.Dispose()
        End Sub


    End Class

End Namespace
