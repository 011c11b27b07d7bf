' Drives the ribbon buttons that lock, duplicate and delete the elements selected in the current
' page editor. BindEvents wires the three button clicks once. StartSelect is the refresh entry
' point: it enables or disables duplicate and delete from the selection's Locked flag, then sets
' the lock button's caption, enabled state and Tag from the elements' own flags. The lock click
' reads that Tag back, so UpdateElementLock must have run for the current selection before the
' button is clicked.
Namespace Forms.RibbonCore.RPSelection
Public NotInheritable Class RPGElement

    Friend Shared Sub BindEvents()
        AddHandler CurrentFrmMain.BBISelectionElementLock.ItemClick, AddressOf BBISelectionElementLock_ItemClick
        AddHandler CurrentFrmMain.BBISelectionElementDuplicate.ItemClick, AddressOf BBISelectionElementDuplicate_ItemClick
        AddHandler CurrentFrmMain.BBISelectionElementDelete.ItemClick, AddressOf BBISelectionElementDelete_ItemClick
    End Sub

    Friend Shared Sub Init()

    End Sub

#Region "Events"
    Friend Shared Sub StartSelect()

        ' ActivateUI returns True in every path, so the lock button state is refreshed on every
        ' call.
        If ActivateUI() Then
            UpdateElementLock()
        End If

    End Sub
#End Region

#Region "UI"
    Private Shared Function ActivateUI() As Boolean

        If CurrentFrmPageEdit.Selected.Locked Then
            CurrentFrmMain.BBISelectionElementDuplicate.Enabled = False : CurrentFrmMain.BBISelectionElementDelete.Enabled = False
        Else
            CurrentFrmMain.BBISelectionElementDuplicate.Enabled = True : CurrentFrmMain.BBISelectionElementDelete.Enabled = True

        End If

        Return True

    End Function

    Friend Shared Sub UpdateElementLock()

        ' 1 means "no state yet, or mixed". CInt turns True into -1 and False into 0, so 1 never
        ' collides with a real flag.
        Dim iLockState As Integer = 1
        For Each oElement In CurrentFrmPageEdit.Selected.Elements

            If iLockState = 1 Then
                iLockState = CInt(oElement.Locked)
            Else
                ' Example: flags True then False give -1 and then 0. These differ, so the state
                ' falls back to 1 and the scan stops. An empty selection also stays at 1.
                If CInt(oElement.Locked) <> iLockState Then
                    iLockState = 1
                    Exit For
                End If
            End If
        Next

        ' Tag stores the value the next click will apply. All locked (-1) offers unlock, and all
        ' unlocked (0) offers lock. A mixed or empty selection disables the button. The styles
        ' panel is shown only when everything is unlocked and styles are not disabled for the
        ' selection.
        Select Case iLockState
            Case 1
                CurrentFrmMain.BBISelectionElementLock.Enabled = False
                CurrentFrmMain.RPStyles.Visible = False
            Case -1
                CurrentFrmMain.BBISelectionElementLock.Enabled = True
                CurrentFrmMain.BBISelectionElementLock.Caption = My.Resources.Text.Control._0209
                CurrentFrmMain.BBISelectionElementLock.Tag = CType(False, Boolean)
                CurrentFrmMain.RPStyles.Visible = False
            Case 0
                CurrentFrmMain.BBISelectionElementLock.Enabled = True
                CurrentFrmMain.BBISelectionElementLock.Caption = My.Resources.Text.Control._0210
                CurrentFrmMain.BBISelectionElementLock.Tag = CType(True, Boolean)
                If CurrentFrmPageEdit.Selected.DisabledStyles = False Then CurrentFrmMain.RPStyles.Visible = True
        End Select

    End Sub
#End Region

#Region "Command"
    Friend Shared Sub UpdateSelectedLocked(locked As Boolean)
        ' The Before and After snapshots bracket every flag change, so the element loop must stay
        ' between them.
        CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Tools.Enu.EnuSnapShootType.Before, False)
        For Each oElement In CurrentFrmPageEdit.Selected.Elements
            ' HiddenEdit elements are skipped only when locking, so unlocking still clears their
            ' flag.
            If locked = True AndAlso oElement.ElementType = WebElement.Elements.ElementBase.EnuElementType.HiddenEdit Then
                Continue For
            End If

            oElement.Locked = locked

        Next
        CurrentFrmPageEdit.AddPageSnapShootSelectedElements(Tools.Enu.EnuSnapShootType.After, False)


        ' Refreshes the visible browser in place, or otherwise rebuilds the editor. It then reruns
        ' StartSelect so the caption and Tag match the new flags.
        If CurrentFrmPageEdit.BrowserEditor.Visible = True Then
            CurrentFrmPageEdit.LiveUpdateHtmlSelected()
        Else
            CurrentFrmPageEdit.ReloadCurrentEditor()
        End If

        StartSelect()
    End Sub

    Private Shared Sub BBISelectionElementLock_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        UpdateSelectedLocked(CType(CurrentFrmMain.BBISelectionElementLock.Tag, Boolean))

    End Sub

    Private Shared Sub BBISelectionElementDuplicate_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        CurrentFrmPageEdit.ClipboardCopy()
        ' Duplicate has no routine of its own: it copies through the editor's clipboard routine
        ' and then pastes with arguments -1, -1.
        CurrentFrmPageEdit.ClipboardPaste(-1, -1)
    End Sub

    Private Shared Sub BBISelectionElementDelete_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        CurrentFrmPageEdit.DeleteSelectedElement(True)
    End Sub

#End Region

End Class

End Namespace
