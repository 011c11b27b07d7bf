' Controls the ribbon group that moves the selected elements through the page's stacking order.
' StartSelect shows and enables the four buttons together only when styles are enabled, the
' selection is not empty, and its first element is not layout_content. Each button runs the same
' sequence: snapshot all element indexes, apply one page Zindex call per selected element, refresh
' the element map, push all z-indexes to the script side, then take the closing snapshot.
Namespace Forms.RibbonCore.RPSelection
Public NotInheritable Class RPGZindex
    ''' <summary>
    ''' Captured from the main form at type initialization, like the button fields below, so
    ''' CurrentFrmMain must be set before this class is first used.
    ''' </summary>
    Private Shared _RPGSelectionZindex As DevExpress.XtraBars.Ribbon.RibbonPageGroup = BaseForm.CurrentFrmMain.RPGSelectionZindex
    Private Shared _BBISelectionSupFirst As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionSupFirst
    Private Shared _BBISelectionSupOver As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionSupOver
    Private Shared _BBISelectionSupLast As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionSupLast
    Private Shared _BBISelectionSupUnder As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISelectionSupUnder

    Friend Shared Sub BindEvents()
        AddHandler _BBISelectionSupFirst.ItemClick, AddressOf BBISelectionSupFirst_ItemClick
        AddHandler _BBISelectionSupOver.ItemClick, AddressOf BBISelectionSupOver_ItemClick
        AddHandler _BBISelectionSupLast.ItemClick, AddressOf BBISelectionSupLast_ItemClick
        AddHandler _BBISelectionSupUnder.ItemClick, AddressOf BBISelectionSupUnder_ItemClick
    End Sub

    Friend Shared Sub Init()

    End Sub

#Region "Event"
    Friend Shared Sub StartSelect()

        If CurrentFrmPageEdit.Selected.DisabledStyles = True Then
            Activate(False) : Exit Sub
        End If

        If CurrentFrmPageEdit.Selected.Elements.Count > 0 Then

            ' Only the first element's position type is tested, so a mixed selection follows
            ' whichever element comes first.
            If CurrentFrmPageEdit.Selected.Elements(0).PositionType = WebElement.Elements.ElementBase.EnuPositionType.layout_content Then
                Activate(False) : Exit Sub
            End If
            Activate(True) : Exit Sub

        End If

        Activate(False)


    End Sub

    ''' <summary>
    ''' One flag drives both the four buttons and the group's visibility, so they always agree.
    ''' </summary>
    Private Shared Sub Activate(enabled As Boolean)
        _BBISelectionSupFirst.Enabled = enabled
        _BBISelectionSupOver.Enabled = enabled
        _BBISelectionSupLast.Enabled = enabled
        _BBISelectionSupUnder.Enabled = enabled
        _RPGSelectionZindex.Visible = enabled
    End Sub
#End Region

#Region "Command"
    Private Shared Sub BBISelectionSupFirst_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        ' The Before snapshot records the indexes of all elements before any move. The After
        ' snapshot is taken only after the element map and the script side have been updated.
        CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.Before)

        For Each oElement In CurrentFrmPageEdit.Selected.Elements
            ' This button calls ZindexLast, while the Last button calls ZindexFirst. Elements are
            ' moved one at a time in selection order, so their final order among themselves
            ' follows that sequence.
            CurrentFrmPageEdit.PageConnection.Page.ZindexLast(oElement.ID)
        Next

        ' The element map is updated only for the selected elements, while the script side then
        ' refreshes every z-index.
        CurrentFrmPageEdit.ControlElementMap.RunElementMap( _
            Controls.CtlElementMap.EnuElementMapAction.UpdateZindex, _
            CurrentFrmPageEdit.Selected.Elements)
        CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
        CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.After)
    End Sub

    Private Shared Sub BBISelectionSupOver_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.Before)

        For Each oElement In CurrentFrmPageEdit.Selected.Elements
            ' One ZindexNext call per selected element, in selection order, between the same
            ' snapshot pair.
            CurrentFrmPageEdit.PageConnection.Page.ZindexNext(oElement.ID)
        Next
        CurrentFrmPageEdit.ControlElementMap.RunElementMap( _
            Controls.CtlElementMap.EnuElementMapAction.UpdateZindex, _
            CurrentFrmPageEdit.Selected.Elements)
        CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
        CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.After)
    End Sub

    Private Shared Sub BBISelectionSupLast_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.Before)

        For Each oElement In CurrentFrmPageEdit.Selected.Elements
            ' Mirror of the First button: this one calls ZindexFirst for each selected element.
            CurrentFrmPageEdit.PageConnection.Page.ZindexFirst(oElement.ID)
        Next
        CurrentFrmPageEdit.ControlElementMap.RunElementMap( _
            Controls.CtlElementMap.EnuElementMapAction.UpdateZindex, _
            CurrentFrmPageEdit.Selected.Elements)
        CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
        CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.After)
    End Sub

    Private Shared Sub BBISelectionSupUnder_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.Before)

        For Each oElement In CurrentFrmPageEdit.Selected.Elements
            ' ZindexBack per element. The rest of the sequence matches the other three handlers,
            ' so a change to one should be repeated in all four.
            CurrentFrmPageEdit.PageConnection.Page.ZindexBack(oElement.ID)
        Next
        CurrentFrmPageEdit.ControlElementMap.RunElementMap( _
           Controls.CtlElementMap.EnuElementMapAction.UpdateZindex, _
           CurrentFrmPageEdit.Selected.Elements)
        CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
        CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.After)
    End Sub
#End Region

End Class
End Namespace
