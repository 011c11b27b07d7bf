' Drives the lock, duplicate and delete ribbon buttons for the current page editor's selection.
' BindEvents wires the click handlers, and StartSelect runs on each selection change to enable or
' disable the buttons and refresh the lock caption through UpdateElementLock. The lock handler
' brackets its toggle with before and after snapshots, then pushes the changed HTML to the editor
' view, while duplicate and delete hand off to the editor itself.
Imports DevExpress.XtraBars


Namespace Forms.Main.RibbonCore.RPSelection

Public NotInheritable Class RPGElement

    Friend Shared Sub BindEvents()
        AddHandler FrmMain.BBISelectionElementLock.ItemClick, AddressOf BBISelectionElementLock_ItemClick
        AddHandler FrmMain.BBISelectionElementDuplicate.ItemClick, AddressOf BBISelectionElementDuplicate_ItemClick
        AddHandler FrmMain.BBISelectionElementDelete.ItemClick, AddressOf BBISelectionElementDelete_ItemClick
    End Sub

    Friend Shared Sub Init()
    End Sub

    Friend Shared Sub StartSelect()
        ' An empty selection disables all three buttons. Only the first selected element is
        ' checked for "XBody", so any selection whose first element is XBody disables them even if
        ' the others are ordinary elements.
        If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count > 0 Then
            UpdateElementLock()
            If BaseForm.CurrentFrmPageEdit.Selected.Elements(0).ID.Equals("XBody") Then
                FrmMain.BBISelectionElementLock.Enabled = False
                FrmMain.BBISelectionElementDuplicate.Enabled = False
                FrmMain.BBISelectionElementDelete.Enabled = False
            Else
                FrmMain.BBISelectionElementLock.Enabled = True
                FrmMain.BBISelectionElementDuplicate.Enabled = True
                FrmMain.BBISelectionElementDelete.Enabled = True
            End If
        Else
            FrmMain.BBISelectionElementLock.Enabled = False
            FrmMain.BBISelectionElementDuplicate.Enabled = False
            FrmMain.BBISelectionElementDelete.Enabled = False
        End If
    End Sub

    '-----------------------------------------------------------------------
    'Locked
    '-----------------------------------------------------------------------
    Friend Shared Sub UpdateElementLock()
        ' CInt(True) is -1 and CInt(False) is 0 in VB, so the value starts at 1 as "not yet known"
        ' and becomes the first element's state. Example: locked, locked, unlocked gives -1, -1,
        ' then 0 differs, so it becomes 1 and the loop stops. An empty selection leaves it at 1.
        Dim IsLocked As Integer = 1 '0 = not locked, -1 = locked, 1 = mixed
        For Each El As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            If IsLocked = 1 Then
                IsLocked = CInt(El.Locked)
            Else
                If CInt(El.Locked) <> IsLocked Then
                    IsLocked = 1
                    Exit For
                End If
            End If
        Next
        ' A mixed selection disables the button, so the toggle handler only runs when every
        ' selected element shares one state. The caption then names the action the click will
        ' take.
        Select Case IsLocked
            Case 1
                FrmMain.BBISelectionElementLock.Enabled = False
            Case -1
                FrmMain.BBISelectionElementLock.Enabled = True
                FrmMain.BBISelectionElementLock.Caption = My.Resources.Text.Control._0209 '#Unlock#
            Case 0
                FrmMain.BBISelectionElementLock.Enabled = True
                FrmMain.BBISelectionElementLock.Caption = My.Resources.Text.Control._0210  '#Lock#
        End Select
    End Sub

    Private Shared Sub BBISelectionElementLock_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' The before and after snapshots bracket the change so the edit can be restored as one
        ' step.
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(FrmPageEdit.SnapShoot.EnuSnapShootType.Before, False)
        ' Each element is flipped on its own, but because the button is enabled only when all
        ' states match, this sets every element to the same opposite state.
        For Each El As WebElement.Elements.ElementBase In BaseForm.CurrentFrmPageEdit.Selected.Elements
            If El.Locked = True Then
                El.Locked = False
            Else
                El.Locked = True
            End If
        Next
        ' The caption must be refreshed here, since the shared state has just been inverted.
        UpdateElementLock()
        BaseForm.CurrentFrmPageEdit.AddPageSnapShootSelectedElements(FrmPageEdit.SnapShoot.EnuSnapShootType.After, False)
        BaseForm.CurrentFrmPageEdit.LiveUpdateHtmlSelected()
    End Sub

    '-----------------------------------------------------------------------
    'Duplicate
    '-----------------------------------------------------------------------
    Private Shared Sub BBISelectionElementDuplicate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Duplicating reuses the editor's copy and paste path rather than cloning elements
        ' directly.
        BaseForm.CurrentFrmPageEdit.ClipboardCopy()
        BaseForm.CurrentFrmPageEdit.ClipboardPaste()
    End Sub

    '-----------------------------------------------------------------------
    'Delete
    '-----------------------------------------------------------------------
    Private Shared Sub BBISelectionElementDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
        BaseForm.CurrentFrmPageEdit.DeleteSelectedElement(True)
    End Sub

End Class

End Namespace
