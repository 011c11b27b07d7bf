' Builds the page-template popup menu and sets the caption of the template button. StartSelect
' lists a "no template" entry with an empty path, then each template of the working system that
' the page editor does not forbid, and presses the one matching the page's template path. Choosing
' an entry sets that path on the page between two snapshots, reloads the editor, and refreshes the
' forbidden list and the server-script menu. Double-clicking the button opens the template itself
' in an editor.
Imports zenleTro.Tools
Namespace Forms.Main.RibbonCore.RPPage
Friend NotInheritable Class PMTemplate

Friend Shared Sub BindEvents()
    ' Each call adds another handler, so this runs once.
    AddHandler CurrentFrmMain.BBIPageTemplateOpen.ItemDoubleClick, AddressOf TemplateButton_DoubleClick
End Sub

Friend Shared Sub Init()
End Sub

Friend Shared Sub StartSelect()
    BaseForm.CurrentFrmMain.ClearAllItemInPopupMenu(BaseForm.CurrentFrmMain.PMTemplate)

    ' An empty template path means the page has none, so the first entry is pressed and its text
    ' names the button.
    If String.IsNullOrEmpty(CurrentFrmPageEdit.PageConnection.Page.PageTemplateLink.GetSitePath(Nothing)) Then
        BaseForm.CurrentFrmMain.PMTemplate.AddItem(PMNewItem(My.Resources.Text.Control._0134, "", True))
        CurrentFrmMain.BBIPageTemplateOpen.Caption = My.Resources.Text.Control._0134
    Else
        BaseForm.CurrentFrmMain.PMTemplate.AddItem(PMNewItem(My.Resources.Text.Control._0134, "", False))
    End If

    ' Without a configuration, only the first entry is listed.
    If GlobalConfiguration Is Nothing Then Return

    For Each templateName In GlobalConfiguration.WorkingSystem.GetTemplatesList

        Dim SitePath As String = Path.GetStructurePath(Enu.StructureType.Templates, "", templateName)
        ' The caption drops the extension and is put in proper case, so "blue page.html" becomes
        ' "Blue Page".
        Dim Caption As String = templateName.Substring(0, templateName.LastIndexOf("."))
        Caption = StrConv(Caption, VbStrConv.ProperCase)

        If BaseForm.CurrentFrmPageEdit.ForbiddenTemplatePathList.Contains(SitePath) Then Continue For

        Dim SitePathSelected As String = Path.GetStructurePath(Enu.StructureType.Templates, "", "")

        If String.Equals(CurrentFrmPageEdit.PageConnection.Page.PageTemplateLink.GetSitePath(Nothing), SitePath) Then
            BaseForm.CurrentFrmMain.PMTemplate.AddItem(PMNewItem(Caption, SitePath, True))
            ' Captions over 17 characters are cut to 15 plus "..", so a 20-character name shows as
            ' 17 characters.
            If Caption.Length > 17 Then
                CurrentFrmMain.BBIPageTemplateOpen.Caption = Left(Caption, 15) & ".."
            Else
                CurrentFrmMain.BBIPageTemplateOpen.Caption = Caption
            End If
        Else
            BaseForm.CurrentFrmMain.PMTemplate.AddItem(PMNewItem(Caption, SitePath, False))
        End If

    Next
End Sub

Private Shared Function PMNewItem(ByVal caption As String, ByVal pageTemplatePath As String, ByVal down As Boolean) As DevExpress.XtraBars.BarButtonItem
    Dim Ret As New DevExpress.XtraBars.BarButtonItem
    Ret.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
    Ret.GroupIndex = 69942
    Ret.Caption = caption
    Ret.Tag = pageTemplatePath
    Ret.Down = down
    AddHandler Ret.DownChanged, AddressOf MenuItemDown
    Return Ret
End Function

Private Shared Sub MenuItemDown(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
    CurrentFrmPageEdit.AddPageSnapShootPage(Enu.EnuSnapShootType.MemoPreviousState)
    ' Tag is the site path from PMNewItem, which is empty for the first entry.
    CurrentFrmPageEdit.SetTemplatePath(CStr(e.Item.Tag))
    CurrentFrmMain.BBIPageTemplateOpen.Caption = e.Item.Caption
    CurrentFrmPageEdit.AddPageSnapShootPage(Enu.EnuSnapShootType.NewSelectionState)
    CurrentFrmPageEdit.ReloadCurrentEditor()
    WebSite.UIAction.PageEdit.UpdateForbiddenTemplateList()
    PMListServerScripts.StartSelect()
End Sub

Private Shared Sub TemplateButton_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    If CurrentFrmPageEdit.PageConnection Is Nothing Then Return
    If CurrentFrmPageEdit.PageConnection.Page Is Nothing Then Return
    Dim CurrentPage As WebElement.Page = CurrentFrmPageEdit.PageConnection.Page
    Dim pageTemplate As WebElement.Page = CurrentPage.PageTemplate
    If Not pageTemplate Is Nothing Then
        Dim templateSitePath As String = pageTemplate.DataPagePath
        Dim FrmEditor As FrmPageEdit
        ' Opens the template's data page with a Rights object built from its path and five True
        ' flags; any editor returned is brought forward.
        FrmEditor = WebSite.UIAction.PageEdit.Open(templateSitePath, New WebSite.Users.Rights(templateSitePath, True, True, True, True, True), False, Nothing)
        If Not FrmEditor Is Nothing Then FrmEditor.BringToFront() : FrmEditor.Select()
    End If
End Sub

End Class
End Namespace
