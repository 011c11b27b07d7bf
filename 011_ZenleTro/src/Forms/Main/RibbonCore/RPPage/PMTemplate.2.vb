' Lists page templates as check items and switches the current page's template when one is picked.
' StartSelect clears the menu and adds a first entry with an empty path. It then adds one entry
' per template file not in the page's forbidden list, marks the current template down and copies
' its caption onto the template ribbon button. The item handler applies the path between two
' snapshots, refreshes, then rebuilds the forbidden list and server-script menu.
Namespace Forms.Main.RibbonCore.RPPage

    Friend NotInheritable Class PMTemplate
        Friend Shared Sub BindEvents()
        End Sub
        Friend Shared Sub Init()
        End Sub


        Friend Shared Sub StartSelect()
            FrmMain.ClearAllItemInPopupMenu(FrmMain.PMTemplate)
            ' An empty or null site path means the page has no template, so the first entry starts
            ' down.
            If String.IsNullOrEmpty(BaseForm.CurrentFrmPageEdit.PageConnection.Page.PageTemplateLink.GetSitePath(Nothing)) Then
                FrmMain.PMTemplate.AddItem(PMNewItem(My.Resources.Text.Control._0134, "", True))
                CType(FrmMain.BBIPageTemplateOpen, DevExpress.XtraBars.BarItem).Caption = My.Resources.Text.Control._0134
            Else
                FrmMain.PMTemplate.AddItem(PMNewItem(My.Resources.Text.Control._0134, "", False))
            End If

            ' Without global configuration only the first entry is shown.
            If Tools.Common.GlobalConfiguration Is Nothing Then Exit Sub

            For Each Template As String In Tools.Common.GlobalConfiguration.WorkingSystem.GetTemplatesList
                Dim TemplatePath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Templates, "", Template)

                Dim Caption As String
                ' Caption is the file name cut at its last dot, in proper case: "my site.html"
                ' gives "My Site". Each name needs a dot, since LastIndexOf returns -1 otherwise
                ' and Substring throws.
                Caption = Template.Substring(0, Template.LastIndexOf("."))
                Caption = StrConv(Caption, VbStrConv.ProperCase)

                If BaseForm.CurrentFrmPageEdit.ForbiddenTemplatePathList.Contains(TemplatePath) Then Continue For

                Dim DefaultTemplatePath As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Templates, "", "")

                ' Paths are compared exactly, with case.
                If String.Equals(BaseForm.CurrentFrmPageEdit.PageConnection.Page.PageTemplateLink.GetSitePath(Nothing), TemplatePath) Then
                    FrmMain.PMTemplate.AddItem(PMNewItem(Caption, TemplatePath, True))
                    CType(FrmMain.BBIPageTemplateOpen, DevExpress.XtraBars.BarItem).Caption = Caption
                Else
                    FrmMain.PMTemplate.AddItem(PMNewItem(Caption, TemplatePath, False))
                End If
            Next
        End Sub



        Private Shared Function PMNewItem(ByVal Caption As String, ByVal PageTemplatePath As String, ByVal Down As Boolean) As DevExpress.XtraBars.BarButtonItem
            Dim NewItem As New DevExpress.XtraBars.BarButtonItem
            NewItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            NewItem.GroupIndex = 69942
            NewItem.Caption = Caption
            NewItem.Tag = PageTemplatePath
            NewItem.Down = Down
            AddHandler NewItem.DownChanged, AddressOf MenuItemDown

            Return NewItem
        End Function

        Private Shared Sub MenuItemDown(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.Start)
            ' The first entry's empty Tag sets the template path to an empty string.
            BaseForm.CurrentFrmPageEdit.SetTemplatePath(CStr(e.Item.Tag))
            CType(FrmMain.BBIPageTemplateOpen, DevExpress.XtraBars.BarItem).Caption = e.Item.Caption
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(FrmPageEdit.SnapShoot.EnuSnapShootType.End)

            BaseForm.CurrentFrmPageEdit.RefreshPage()

            WebSite.UIAction.PageEdit.UpdateForbiddenTemplateList()

            ' Rebuilds the server-script menu from the page after the template change.
            PMListServerScripts.StartSelect()


        End Sub




    End Class

End Namespace
