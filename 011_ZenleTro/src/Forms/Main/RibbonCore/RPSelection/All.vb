' Passes the selection ribbon page's lifecycle on to its six groups. BindEvents and Init call the
' matching method on each group, and Init first sets up the page tooltips. StartSelect refreshes
' the page caption. It then hides the page when the first selected element is the body; otherwise
' it shows the page and lets each group adapt to the new selection.
Namespace Forms.Main.RibbonCore.RPSelection
    Friend NotInheritable Class All

        Friend Shared Sub BindEvents()
            RPGElement.BindEvents()
            RPGAlign.BindEvents()
            RPGZindex.BindEvents()
            RPGClipboard.BindEvents()
            RPGCenter.BindEvents()
            RPGSize.BindEvents()
        End Sub

        Friend Shared Sub Init()
            ToolTip.Init()

            RPGElement.Init()
            RPGAlign.Init()
            RPGZindex.Init()
            RPGClipboard.Init()
            RPGCenter.Init()
            RPGSize.Init()
        End Sub

        Friend Shared Sub StartSelect()
            UpdateTitle()
            ' Only Elements(0) is tested, so at least one element must be selected. If the
            ' selection page is the active tab, the ribbon first switches to the page tab, so a
            ' hidden page is never left selected.
            If BaseForm.CurrentFrmPageEdit.Selected.Elements(0).IsXBody = True Then
                If BaseForm.CurrentFrmMain.Ribbon.SelectedPage Is BaseForm.CurrentFrmMain.RPSelection Then BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPPage
                BaseForm.CurrentFrmMain.RPSelection.Visible = False
            Else
                BaseForm.CurrentFrmMain.RPSelection.Visible = True

                RPGElement.StartSelect()
                RPGAlign.StartSelect()
                RPGZindex.StartSelect()
                RPGClipboard.StartSelect()
                RPGCenter.StartSelect()
                RPGSize.StartSelect()
            End If


        End Sub

        Friend Shared Sub UpdateTitle()
            Dim ElemType As String
            ' With one element the caption shows that element's Name. With several it shows the
            ' count and either the first element's type caption, when all share a type, or a
            ' generic label. For example, three mixed elements give "3", the plural label, then
            ' the generic text.
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
                ElemType = BaseForm.CurrentFrmPageEdit.Selected.Elements(0).Name
                BaseForm.CurrentFrmMain.RPSelection.Text = My.Resources.Text.Control._0255 & " : " & ElemType
            Else
                If Tools.WebElem.IsSelectedElementsSameType Then
                    ElemType = BaseForm.CurrentFrmPageEdit.Selected.Elements(0).ElementInfo.UserInfos.CurrentCaption
                Else
                    ElemType = My.Resources.Text.Control._0254
                End If

                BaseForm.CurrentFrmMain.RPSelection.Text = BaseForm.CurrentFrmPageEdit.Selected.Elements.Count & " " & My.Resources.Text.Control._0258 & " : " & ElemType
            End If

        End Sub

    End Class
End Namespace
