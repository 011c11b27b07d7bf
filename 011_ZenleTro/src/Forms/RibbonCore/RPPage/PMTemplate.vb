' Fills the template popup menu and applies the chosen template to the edited page. StartSelect
' rebuilds the menu on each call. It first adds a leading entry with an empty path, then one entry
' for each template the working system lists, except those in the page's forbidden list, and
' checks the entry matching the page's template path. Choosing an entry sets the template path,
' reloads the editor and refreshes related lists. Double-clicking the open button opens the
' template page itself.
Namespace Forms.RibbonCore.RPPage
    Friend NotInheritable Class PMTemplate

        Friend Shared Sub BindEvents()

            AddHandler CurrentFrmMain.BBIPageTemplateOpen.ItemDoubleClick, AddressOf TemplateButton_DoubleClick

        End Sub

        Friend Shared Sub Init()

        End Sub


        Friend Shared Sub StartSelect()
            CurrentFrmMain.ClearAllItemInPopupMenu(CurrentFrmMain.PMTemplate)

            ' An empty template path means the page has none. In that case the leading entry,
            ' whose path is also empty, is checked and its caption goes on the open button.
            If String.IsNullOrEmpty(CurrentFrmPageEdit.PageConnection.Page.PageTemplateLink.GetSitePath(Nothing)) Then
                CurrentFrmMain.PMTemplate.AddItem(PMNewItem(My.Resources.Text.Control._0134, "", True))
                CurrentFrmMain.BBIPageTemplateOpen.Caption = My.Resources.Text.Control._0134
            Else
                CurrentFrmMain.PMTemplate.AddItem(PMNewItem(My.Resources.Text.Control._0134, "", False))
            End If

            If Tools.Common.GlobalConfiguration IsNot Nothing Then
                Dim listtemplate As String() = Tools.Common.GlobalConfiguration.WorkingSystem.GetTemplatesList

                For Each Item As String In listtemplate
                    ' Full template path: it becomes the item's Tag and is compared with both the
                    ' forbidden list and the page's current template path.
                    Dim itemkey As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Templates, "", Item)

                    ' Drops the extension and title-cases the rest, so a file named main.html is
                    ' listed as Main. Each template name is expected to contain a dot.
                    Dim captioneditem As String = Item.Substring(0, Item.LastIndexOf("."))
                    captioneditem = StrConv(captioneditem, VbStrConv.ProperCase)
                    If Not CurrentFrmPageEdit.ForbiddenTemplatePathList.Contains(itemkey) Then

                        Dim PageTemp As String = Tools.Path.GetStructurePath(Tools.Enu.StructureType.Templates, "", "")

                        If String.Equals(CurrentFrmPageEdit.PageConnection.Page.PageTemplateLink.GetSitePath(Nothing), itemkey) Then
                            CurrentFrmMain.PMTemplate.AddItem(PMNewItem(captioneditem, itemkey, True))
                            ' Long names are shortened for the button. A 20-character name becomes
                            ' its first 15 characters plus two dots, 17 characters in all, while
                            ' names of 16 or 17 characters stay whole.
                            If captioneditem.Length > 17 Then
                                CurrentFrmMain.BBIPageTemplateOpen.Caption = Left(captioneditem, 15) & ".."
                            Else
                                CurrentFrmMain.BBIPageTemplateOpen.Caption = captioneditem
                            End If
                        Else
                            CurrentFrmMain.PMTemplate.AddItem(PMNewItem(captioneditem, itemkey, False))
                        End If
                    End If
                Next
            End If

        End Sub

        Private Shared Function PMNewItem(caption As String, pageTemplatePath As String, down As Boolean) As DevExpress.XtraBars.BarButtonItem
            Dim BarBt As New DevExpress.XtraBars.BarButtonItem
            BarBt.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            ' Every item gets the same GroupIndex, which makes these check items mutually
            ' exclusive, so only one template stays pressed.
            BarBt.GroupIndex = 69942
            BarBt.Caption = caption
            BarBt.Tag = pageTemplatePath
            BarBt.Down = down
            AddHandler BarBt.DownChanged, AddressOf MenuItemDown
            Return BarBt
        End Function


        Private Shared Sub MenuItemDown(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

            ' The template path is set between Before and After snapshots. The forbidden-template
            ' list and the server scripts menu are then refreshed to follow the new template.
            CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
            CurrentFrmPageEdit.SetTemplatePath(e.Item.Tag)
            CurrentFrmMain.BBIPageTemplateOpen.Caption = e.Item.Caption
            CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
            CurrentFrmPageEdit.ReloadCurrentEditor()
            WebSite.UIAction.PageEdit.UpdateForbiddenTemplateList()
            PMListServerScripts.StartSelect()

        End Sub

        Private Shared Sub TemplateButton_DoubleClick(sender As Object, e As EventArgs)
            ' Opens the page's template in its own editor, passing a Rights object with all five
            ' flags True, and brings that window forward when Open returns one.
            If (CurrentFrmPageEdit.PageConnection IsNot Nothing) AndAlso (CurrentFrmPageEdit.PageConnection.Page IsNot Nothing) Then
                Dim thePageTemplate As WebElement.Page = CurrentFrmPageEdit.PageConnection.Page.PageTemplate
                If thePageTemplate IsNot Nothing Then
                    Dim pagePath As String = thePageTemplate.DataPagePath
                    Dim frm As FrmPageEdit = WebSite.UIAction.PageEdit.Open(pagePath, New WebSite.Users.Rights(pagePath, True, True, True, True, True), False, Nothing)
                    If frm IsNot Nothing Then
                        frm.BringToFront()
                        frm.Select()
                    End If
                End If
            End If
        End Sub

    End Class
End Namespace
