' Fills and syncs the media-query popup menu. LoadMedia adds one check item per known media query,
' tagged with its MediaQuery, presses the one whose key matches, and ends with a separate entry
' that opens the media dialog. A change of pressed item activates that query's styles, and
' StartSelect re-presses the editor's current media key.
Imports zenleTro.WebElement.Common, zenleTro.WebElement.StylesManager
Namespace Forms.Main.RibbonCore.RPPage
Public Class PMMediaQueries

    Friend Shared Sub BindEvents()
    End Sub

    Friend Shared Sub Init()
    End Sub

    Friend Shared Sub StartSelect()
        CheckSelected(BaseForm.CurrentFrmPageEdit.MediaKey)
    End Sub

    Friend Shared Sub CheckSelected(ByVal selectedMediaKey As String)
        If CurrentFrmPageEdit Is Nothing Then Return
        Dim MenuItem As DevExpress.XtraBars.BarButtonItem
        For Each mediaItem As DevExpress.XtraBars.BarItemLink In CurrentFrmMain.PMMediaQuery.ItemLinks
            MenuItem = CType(mediaItem.Item, DevExpress.XtraBars.BarButtonItem)
            Dim mQuery As MediaQuery = CType(MenuItem.Tag, MediaQuery)
            ' Keys are compared case-sensitively, and the loop stops at the first match. If
            ' nothing matches, no item is pressed here.
            If String.Equals(mQuery.Key, selectedMediaKey) Then
                MenuItem.Down = True
                Return
            End If
        Next
    End Sub

    Friend Shared Sub LoadMedia(ByVal selectedMediaKey As String)
        CurrentFrmMain.ClearAllItemInPopupMenu(CurrentFrmMain.PMMediaQuery)
        Dim MenuItem As DevExpress.XtraBars.BarButtonItem
        For Each mediaItem As MediaQuery In MediaQueryTools.GetMediaQueries.Values
            MenuItem = New DevExpress.XtraBars.BarButtonItem
            MenuItem.Caption = mediaItem.FullName
            MenuItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            ' The shared group index makes the media items mutually exclusive.
            MenuItem.GroupIndex = 116882235
            MenuItem.Tag = mediaItem
            AddHandler MenuItem.DownChanged, AddressOf MenuItemDown
            CurrentFrmMain.PMMediaQuery.AddItem(MenuItem)
        Next
        ' This runs while the menu holds only media items, each with a MediaQuery Tag, before the
        ' edit entry is appended.
        CheckSelected(selectedMediaKey)
        MenuItem = New DevExpress.XtraBars.BarButtonItem
        MenuItem.Caption = "Ajouter / modifier un média"
        MenuItem.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Default
        AddHandler MenuItem.ItemClick, AddressOf MenuItemEditClick
        ' BeginGroup draws a separator above the edit entry.
        CurrentFrmMain.PMMediaQuery.AddItem(MenuItem).BeginGroup = True
    End Sub

    Private Shared Sub MenuItemDown(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        Dim mq As MediaQuery = CType(e.Item.Tag, MediaQuery)
        StylesUtils.ActivateStylesMediaQuery(mq.Key, True)
    End Sub

    Private Shared Sub MenuItemEditClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        FrmMediaQueries.ShowDialog()
    End Sub

End Class
End Namespace
