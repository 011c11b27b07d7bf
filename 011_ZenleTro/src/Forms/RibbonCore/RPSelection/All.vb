' Coordinates the selection ribbon page by fanning BindEvents, Init and StartSelect out to the six
' RPG group classes in a fixed order, with ToolTip.Init run first. StartSelect hides the whole
' page when the first selected element is the page body, and otherwise shows it and refreshes each
' group. UpdateTitle builds the page caption from the current selection.
Imports zenleTro.WebSite
Imports zenleTro.Tools
Imports ZenleTro.My.Resources
Imports ZenleTro.My.Resources.Text

Namespace Forms.RibbonCore.RPSelection
Friend NotInheritable Class All

#Region "InitStartProgramEvent"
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

        ' Item(0) is read without a count check, so at least one element must be selected. If the
        ' selection tab is active, the ribbon switches to RPPage before the tab is hidden.
        If BaseForm.CurrentFrmPageEdit.Selected.Elements.Item(0).IsXBody = True Then

            If BaseForm.CurrentFrmMain.Ribbon.SelectedPage Is BaseForm.CurrentFrmMain.RPSelection Then
                BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPPage
            End If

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
#End Region


    Friend Shared Sub UpdateTitle()

        Dim strTitle As String

        ' One element gives "_0255 : name". Several give the count, _0258, then either the shared
        ' type's caption or _0254 when the types differ. For example, three elements of the same
        ' type give "3 _0258 : caption".
        If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then

            strTitle = BaseForm.CurrentFrmPageEdit.Selected.Elements.Item(0).Name

            BaseForm.CurrentFrmMain.RPSelection.Text = Control._0255 & " : " & strTitle

        Else

            If Tools.WebElem.IsSelectedElementsSameType() = True Then
                strTitle = BaseForm.CurrentFrmPageEdit.Selected.Elements.Item(0).ElementInfo.UserInfos.CurrentCaption
            Else
                strTitle = Control._0254
            End If

            BaseForm.CurrentFrmMain.RPSelection.Text = BaseForm.CurrentFrmPageEdit.Selected.Elements.Count & " " & Control._0258 & " : " & strTitle

        End If

    End Sub

End Class
End Namespace
