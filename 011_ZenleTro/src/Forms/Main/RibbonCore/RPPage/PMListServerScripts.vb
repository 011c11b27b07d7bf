' Rebuilds the server-scripting popup menu from the page being edited. It adds one check item per
' value of the page's scripting enumeration, captioned through its converter, and presses the
' page's current value. A change of pressed item writes that value back to the page and rebuilds
' the menu. An open page editor is expected.
Namespace Forms.Main.RibbonCore.RPPage
Friend NotInheritable Class PMListServerScripts

Friend Shared Sub BindEvents()
End Sub

Friend Shared Sub Init()

End Sub

Friend Shared Sub StartSelect()
    BaseForm.CurrentFrmMain.ClearAllItemInPopupMenu(BaseForm.CurrentFrmMain.PMListServerScripts)
    Dim Value As zenleTro.WebElement.Page.EnuServerSiteScripting = CurrentFrmPageEdit.PageConnection.Page.ServerSiteScripting
    ' Values come in the enumeration's declared order, and each caption comes from
    ' TConvServerSiteScripting rather than from the member name.
    For Each ServerSiteScripting In [Enum].GetValues(GetType(zenleTro.WebElement.Page.EnuServerSiteScripting))
        Dim Conv As New WebElement.Editors.Converter.TConvServerSiteScripting
        If Value = ServerSiteScripting Then
            Dim strServerSiteScripting As String = Conv.ConvertTo(ServerSiteScripting, GetType(String))
            BaseForm.CurrentFrmMain.PMListServerScripts.AddItem(PMNewItem(strServerSiteScripting, ServerSiteScripting, True))

        Else
            Dim strServerSiteScripting As String = Conv.ConvertTo(ServerSiteScripting, GetType(String))
            BaseForm.CurrentFrmMain.PMListServerScripts.AddItem(PMNewItem(strServerSiteScripting, ServerSiteScripting, False))
        End If
    Next
End Sub

#Region "Fonctions"

Private Shared Function PMNewItem(ByVal caption As String, ByVal serverSiteScripting As zenleTro.WebElement.Page.EnuServerSiteScripting, ByVal down As Boolean) As DevExpress.XtraBars.BarButtonItem
    Dim Ret As New DevExpress.XtraBars.BarButtonItem
    Ret.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
    ' All items share this group index, so they act as one radio group.
    Ret.GroupIndex = 63256
    Ret.Caption = caption
    Ret.Tag = serverSiteScripting
    Ret.Down = down
    AddHandler Ret.DownChanged, AddressOf MenuItemDown
    Return Ret
End Function

#End Region

#Region "Evvènements"

Private Shared Sub MenuItemDown(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
    ' Tag holds the enum value set in PMNewItem, and rebuilding right after keeps the pressed item
    ' in line with the page.
    CurrentFrmPageEdit.PageConnection.Page.ServerSiteScripting = CType(e.Item.Tag, WebElement.Page.EnuServerSiteScripting)
    StartSelect()
End Sub

#End Region

End Class
End Namespace
