' Runs the four stacking-order buttons for the current selection. StartSelect enables them only
' when something is selected and the first selected element is not "XBody". Each click follows the
' same sequence: snapshot the index of all elements, apply one page-level z-index operation to
' every selected element by ID, push the new order to the browser view with a single
' UpdateAllZIndex call, then take the after snapshot. The First button calls ZindexLast and the
' Last button calls ZindexFirst, so the mapping goes by the page's method names, not the button
' names.
Imports DevExpress.XtraBars


Namespace Forms.Main.RibbonCore.RPSelection

Public NotInheritable Class RPGZindex

    Friend Shared Sub BindEvents()
        AddHandler FrmMain.BBISelectionSupFirst.ItemClick, AddressOf BBISelectionSupFirst_ItemClick
        AddHandler FrmMain.BBISelectionSupOver.ItemClick, AddressOf BBISelectionSupOver_ItemClick
        AddHandler FrmMain.BBISelectionSupLast.ItemClick, AddressOf BBISelectionSupLast_ItemClick
        AddHandler FrmMain.BBISelectionSupUnder.ItemClick, AddressOf BBISelectionSupUnder_ItemClick
    End Sub

    Friend Shared Sub Init()
    End Sub

    Friend Shared Sub StartSelect()
        If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count > 0 Then
            ' As in the element group, only the first selected element decides whether the body is
            ' selected.
            If BaseForm.CurrentFrmPageEdit.Selected.Elements(0).ID.Equals("XBody") Then
                'Body
                Activate(False)
            Else
                Activate(True)
            End If
        Else
            Activate(False)
        End If
    End Sub

    ''' <summary>
    ''' All four buttons always share one enabled state.
    ''' </summary>
    Private Shared Sub Activate(ByVal Enabled As Boolean)
        FrmMain.BBISelectionSupFirst.Enabled = Enabled
        FrmMain.BBISelectionSupOver.Enabled = Enabled
        FrmMain.BBISelectionSupLast.Enabled = Enabled
        FrmMain.BBISelectionSupUnder.Enabled = Enabled
    End Sub

    '-----------------------------------------------------------------------
    '-----------------------------------------------------------------------
    '-----------------------------------------------------------------------
    'Indexz
    '-----------------------------------------------------------------------
    '-----------------------------------------------------------------------
    '-----------------------------------------------------------------------
    Private Shared Sub BBISelectionSupFirst_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' The snapshot covers every element's index, not only the selected ones, because the
        ' reorder calls act on the page's shared ordering.
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
        For Each El As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            ' Elements are moved one at a time in selection order, so with several selected their
            ' final order relative to each other follows that order.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.ZindexLast(El.ID)
        Next
        ' The page model changes do not reach the browser view until this call, made once after
        ' the loop instead of per element.
        BaseForm.CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(FrmPageEdit.SnapShoot.EnuSnapShootType.After)
    End Sub

    Private Shared Sub BBISelectionSupOver_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
        For Each El As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            ' Same sequence as above with a single-step move forward.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.ZindexNext(El.ID)
        Next
        BaseForm.CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(FrmPageEdit.SnapShoot.EnuSnapShootType.After)
    End Sub

    Private Shared Sub BBISelectionSupLast_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
        For Each El As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            ' Same sequence, moving each selected element to the opposite end from the First
            ' button.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.ZindexFirst(El.ID)
        Next
        BaseForm.CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(FrmPageEdit.SnapShoot.EnuSnapShootType.After)
    End Sub

    Private Shared Sub BBISelectionSupUnder_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(FrmPageEdit.SnapShoot.EnuSnapShootType.Before)
        For Each El As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            ' Same sequence with a single-step move backward.
            BaseForm.CurrentFrmPageEdit.PageConnection.Page.ZindexBack(El.ID)
        Next
        BaseForm.CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(FrmPageEdit.SnapShoot.EnuSnapShootType.After)
    End Sub

End Class

End Namespace
