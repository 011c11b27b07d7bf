' Handles the selection groups on the main ribbon: auto-centering, clipboard,
' lock/duplicate/delete, and the width/height unit popup. Each class has the same three entry
' points. BindEvents attaches the ribbon click handlers, Init prepares item state, and StartSelect
' sets enabled, checked and visible state from CurrentFrmPageEdit.Selected. Style edits take a
' Before snapshot, change the elements, take an After snapshot, and then push the result to the
' live editor through ToJS or the LiveUpdate calls. RPGSize keeps the button that opened its popup
' in a shared field, set in BeforePopup and read by the popup's item handlers.
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Imports zenleTro.Modules
Imports zenleTro.Tools.Enu
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Elements.ElementBase
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace Forms.Main.RibbonCore.RPSelection
    ''' <summary>
    ''' Keeps the horizontal and vertical auto-center check items in step with the selection, and
    ''' writes the chosen AutoCenter mode into each selected element's BaseDiv styles.
    ''' </summary>
    Public Class RPGCenter
        ''' <summary>
        ''' These shared initializers read CurrentFrmMain when the type is first used, so that form
        ''' must already be assigned before any RPGCenter member runs.
        ''' </summary>
        Private Shared _BCISelectionCenterH As BarCheckItem = CurrentFrmMain.BCISelectionCenterH
        Private Shared _BCISelectionCenterV As BarCheckItem = CurrentFrmMain.BCISelectionCenterV
        Private Shared _RPGSelectionCenter As RibbonPageGroup = CurrentFrmMain.RPGSelectionCenter

        ''' <summary>
        ''' Both check items share one handler. Save tells them apart by the Tag values set in Init,
        ''' so Init has to run before the first click.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler _BCISelectionCenterH.ItemClick, AddressOf BBISelectionCenter_ItemClick
            AddHandler _BCISelectionCenterV.ItemClick, AddressOf BBISelectionCenter_ItemClick
        End Sub

        ''' <summary>
        ''' Save matches these exact strings. An item with any other Tag leaves Save at the first
        ''' element without changing its styles.
        ''' </summary>
        Friend Shared Sub Init()
            _BCISelectionCenterH.Tag = "H"
            _BCISelectionCenterV.Tag = "V"
        End Sub

        ''' <summary>
        ''' When the selection has styles disabled, the whole group is hidden. Otherwise only the
        ''' first element after sorting decides visibility: if its DEFAULT position type is
        ''' relative, the group is hidden and the check states are left untouched.
        ''' </summary>
        Friend Shared Sub StartSelect()
            If CurrentFrmPageEdit.Selected.DisabledStyles Then
                _BCISelectionCenterV.Enabled = False
                _BCISelectionCenterH.Enabled = False
                _RPGSelectionCenter.Visible = False
                Exit Sub
            End If
            ' Each flag is three-state: 0 (Nothing for Int16) means no element seen yet, 2 means
            ' every element so far centers on that axis, and 1 means at least one does not. The
            ' "<> 1" tests make 1 stick. Example: elements with Both, Horizontal, Vertical give
            ' HCenter 2, 2, 1 and VCenter 2, 1, 1, so neither box ends checked.
            Dim HCenter As Int16 = Nothing
            Dim VCenter As Int16 = Nothing
            ' Both boxes are cleared first, so an empty selection or a mixed one leaves them
            ' unchecked.
            _BCISelectionCenterH.Checked = False
            _BCISelectionCenterV.Checked = False
            Dim Compt As Integer
            Dim BaseDivStyles As StylesZone
            ' Sorting first fixes which element is examined at Compt = 0.
            CurrentFrmPageEdit.Selected.SortElementByIndexes()
            For Each HE As ElementBase In CurrentFrmPageEdit.Selected.Elements
                BaseDivStyles = HE.StylesSkin.BaseDiv
                If Compt = 0 Then
                    ' Only the DEFAULT media entry is tested here, not the current MediaKey.
                    If BaseDivStyles.Item("DEFAULT").PositionType = CssEnum.PositionMode.relative Then
                        _BCISelectionCenterH.Enabled = False
                        _BCISelectionCenterV.Enabled = False
                        _RPGSelectionCenter.Visible = False
                        Exit Sub
                    Else
                        _BCISelectionCenterH.Enabled = True
                        _BCISelectionCenterV.Enabled = True
                        _RPGSelectionCenter.Visible = True
                    End If
                End If

                If (BaseDivStyles.Config.AutoCenter = StylesZone.EnuCenter.Both Or BaseDivStyles.Config.AutoCenter = StylesZone.EnuCenter.Horizontal) And HCenter <> 1 Then
                    HCenter = 2
                Else
                    HCenter = 1
                End If

                If (BaseDivStyles.Config.AutoCenter = StylesZone.EnuCenter.Both Or BaseDivStyles.Config.AutoCenter = StylesZone.EnuCenter.Vertical) And VCenter <> 1 Then
                    VCenter = 2
                Else
                    VCenter = 1
                End If
                Compt += 1
            Next

            ' A box is checked only when every selected element centers on that axis.
            If HCenter = 2 Then _BCISelectionCenterH.Checked = True
            If VCenter = 2 Then _BCISelectionCenterV.Checked = True
        End Sub

        ''' <summary>
        ''' Applies the toggled check item to every selected element. Turning centering on for an
        ''' element whose size on that axis is auto or empty asks for confirmation. A yes fixes the
        ''' DEFAULT size in pixels, taken from the browser through GetCurrentSize. A no unchecks the
        ''' item and skips that element. After the first yes, MsgOk stops the question from being
        ''' asked again.
        ''' </summary>
        Private Shared Sub Save(ByVal checkItem As BarCheckItem)

            Dim MsgOk As Boolean
            Dim AutoCenterMode As StylesZone.EnuCenter
            Dim MsgConfirm As String = String.Empty
            Dim Centermode As StylesZone.EnuCenter
            Dim SizeString As String = String.Empty

            ' Centermode is the other axis. Checking H on an element already centered Vertical
            ' gives Both, and on any other mode gives Horizontal. Unchecking H on Both leaves
            ' Vertical, and on any other mode gives None. V works the same way with the axes
            ' swapped.
            Select Case checkItem.Tag
                Case "H"
                    SizeString = "w"
                    Centermode = StylesZone.EnuCenter.Vertical
                    AutoCenterMode = StylesZone.EnuCenter.Horizontal
                    MsgConfirm = My.Resources.Text.Control._0373 & vbCrLf & My.Resources.Text.Control._0375
                Case "V"
                    SizeString = "h"
                    Centermode = StylesZone.EnuCenter.Horizontal
                    AutoCenterMode = StylesZone.EnuCenter.Vertical
                    MsgConfirm = My.Resources.Text.Control._0374 & vbCrLf & My.Resources.Text.Control._0376
            End Select

            ' One Before snapshot covers the whole selection before any change. The matching After
            ' snapshot is taken after the loop.
            _CurrentFrmPageEdit.AddPageSnapShootSelectedElements(EnuSnapShootType.Before, True)
            ' The loop walks a copy of the selection list, so changes to Selected.Elements during
            ' the loop do not disturb the enumeration.
            Dim SelectedElements As New List(Of ElementBase)(CurrentFrmPageEdit.Selected.Elements)
            For Each Helem As ElementBase In SelectedElements
                Dim StylesFrom As StylesZone = Helem.StylesSkin.BaseDiv

                Dim SizeFrom As CssUnit
                Dim SizeTo As CssUnit

                Select Case checkItem.Tag
                    Case "H"
                        ' The emptiness test uses the current MediaKey's R_ size, while a fixed
                        ' size is written to the DEFAULT entry.
                        SizeFrom = StylesFrom.Item(CurrentFrmPageEdit.MediaKey).R_Width
                        SizeTo = StylesFrom.Item("DEFAULT").Width
                    Case "V"
                        SizeFrom = StylesFrom.Item(CurrentFrmPageEdit.MediaKey).R_Height
                        SizeTo = StylesFrom.Item("DEFAULT").Height
                    Case Else
                        Exit Sub
                End Select

                If checkItem.Checked Then
                    ' Freezing the size only matters when the element is being centered and its
                    ' size on that axis is not already set.
                    If SizeFrom.Auto Or String.IsNullOrEmpty(SizeFrom.Value) Then
                        If MsgOk Then
                            SizeTo.Auto = False
                        Else
                            Dim MsgRep = OEMsgBox(MsgConfirm, MsgBoxType.Question_YesNo, "")
                            If MsgRep = MsgBoxReturn.Yes Then
                                MsgOk = True
                                SizeTo.Auto = False
                                SizeTo.Value = _CurrentFrmPageEdit.ToJS.GetCurrentSize(Helem.ID, SizeString)
                                SizeTo.Unit_NoValConversion = CssEnum.Unit.pixel
                            Else
                                ' Because the item is now unchecked, the remaining elements take
                                ' the Else branch below and lose centering on this axis.
                                checkItem.Checked = False
                                Continue For
                            End If
                        End If
                    End If

                    If StylesFrom.Config.AutoCenter = Centermode Then
                        StylesFrom.Config.AutoCenter = StylesZone.EnuCenter.Both
                    Else
                        StylesFrom.Config.AutoCenter = AutoCenterMode
                    End If
                Else
                    If StylesFrom.Config.AutoCenter = StylesZone.EnuCenter.Both Then
                        StylesFrom.Config.AutoCenter = Centermode
                    Else
                        StylesFrom.Config.AutoCenter = StylesZone.EnuCenter.None
                    End If
                End If

                ' Each element is pushed to the browser as soon as its styles change, not in one
                ' batch after the loop.
                _CurrentFrmPageEdit.ToJS.LiveUpdateHtmlElement(Helem)
            Next

            _CurrentFrmPageEdit.AddPageSnapShootSelectedElements(EnuSnapShootType.After, True)
        End Sub

        ''' <summary>
        ''' Save reads the Checked state of the clicked item as the requested new state.
        ''' </summary>
        Private Shared Sub BBISelectionCenter_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Save(e.Item)
        End Sub
    End Class

    ''' <summary>
    ''' Enables the copy and cut buttons from the selection and forwards clipboard button clicks to
    ''' the page editor.
    ''' </summary>
    Public NotInheritable Class RPGClipboard

        Friend Shared Sub BindEvents()
            AddHandler CurrentFrmMain.BBIElementClipboardCopy.ItemClick, AddressOf BBIElementClipboardCopy_ItemClick
            AddHandler CurrentFrmMain.BBIElementClipboardPaste.ItemClick, AddressOf BBIElementClipboardPaste_ItemClick
            AddHandler CurrentFrmMain.BBIElementClipboardCut.ItemClick, AddressOf BBIElementClipboardCut_ItemClick
        End Sub

        Friend Shared Sub Init()
        End Sub

        ''' <summary>
        ''' ActivateUI always returns True here, so the early return is never taken.
        ''' </summary>
        Friend Shared Sub StartSelect()
            If Not ActivateUI() Then
                Return
            End If

        End Sub

        ''' <summary>
        ''' Looks at Elements(0), so at least one element must be selected. When that first element
        ''' is the body, copy and cut are both disabled. Cut is also disabled for a locked
        ''' selection.
        ''' </summary>
        Private Shared Function ActivateUI() As Boolean
            If CurrentFrmPageEdit.Selected.Elements(0).IsXBody Then
                CurrentFrmMain.BBIElementClipboardCopy.Enabled = False
                CurrentFrmMain.BBIElementClipboardCut.Enabled = False
            Else
                CurrentFrmMain.BBIElementClipboardCopy.Enabled = True
                If CurrentFrmPageEdit.Selected.Locked Then
                    CurrentFrmMain.BBIElementClipboardCut.Enabled = False
                Else
                    CurrentFrmMain.BBIElementClipboardCut.Enabled = True
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Paste is enabled on both the element and the page ribbon once something has been copied.
        ''' </summary>
        Friend Shared Sub BBIElementClipboardCopy_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.ClipboardCopy()
            CurrentFrmMain.BBIElementClipboardPaste.Enabled = True
            CurrentFrmMain.BBIPageClipboardPaste.Enabled = True
        End Sub

        Friend Shared Sub BBIElementClipboardPaste_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.ClipboardPaste(-1, -1)
        End Sub

        Friend Shared Sub BBIElementClipboardCut_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.ClipboardCut()
        End Sub
    End Class

    ''' <summary>
    ''' Handles the lock, duplicate and delete buttons for the selection, and decides whether the
    ''' styles page is shown.
    ''' </summary>
    Public NotInheritable Class RPGElement

        Friend Shared Sub BindEvents()
            AddHandler CurrentFrmMain.BBISelectionElementLock.ItemClick, AddressOf BBISelectionElementLock_ItemClick
            AddHandler CurrentFrmMain.BBISelectionElementDuplicate.ItemClick, AddressOf BBISelectionElementDuplicate_ItemClick
            AddHandler CurrentFrmMain.BBISelectionElementDelete.ItemClick, AddressOf BBISelectionElementDelete_ItemClick
        End Sub

        Friend Shared Sub Init()


        End Sub

        ''' <summary>
        ''' ActivateUI always returns True, so UpdateElementLock always runs.
        ''' </summary>
        Friend Shared Sub StartSelect()
            If Not ActivateUI() Then
                Return
            End If

            UpdateElementLock()
        End Sub

        ''' <summary>
        ''' A locked selection can be neither duplicated nor deleted.
        ''' </summary>
        Private Shared Function ActivateUI() As Boolean
            If CurrentFrmPageEdit.Selected.Locked Then
                CurrentFrmMain.BBISelectionElementDuplicate.Enabled = False
                CurrentFrmMain.BBISelectionElementDelete.Enabled = False
            Else
                CurrentFrmMain.BBISelectionElementDuplicate.Enabled = True
                CurrentFrmMain.BBISelectionElementDelete.Enabled = True
            End If
            Return True
        End Function

        ''' <summary>
        ''' Locked starts at 1 as a "none or mixed" marker. A True Locked converts to -1 and False
        ''' to 0 in VB. Example: locked, locked gives -1; locked, unlocked resets to 1 and stops. An
        ''' empty selection stays at 1.
        ''' </summary>
        Friend Shared Sub UpdateElementLock()
            Dim Locked As Integer = 1
            For Each HE As ElementBase In CurrentFrmPageEdit.Selected.Elements
                If Locked = 1 Then
                    Locked = HE.Locked
                ElseIf HE.Locked <> Locked Then
                    Locked = 1
                    Exit For
                End If
            Next

            ' With 1 (mixed or empty) the lock button is disabled and the styles page is hidden.
            ' With -1 (all locked) the button offers unlocking. With 0 (all unlocked) it offers
            ' locking, and the styles page is shown unless styles are disabled.
            Select Case Locked
                Case 1
                    CurrentFrmMain.BBISelectionElementLock.Enabled = False
                    CurrentFrmMain.RPStyles.Visible = False
                Case -1
                    CurrentFrmMain.BBISelectionElementLock.Enabled = True
                    CurrentFrmMain.BBISelectionElementLock.Caption = My.Resources.Text.Control._0209
                    ' Tag holds the Locked value the next click will apply, which is the opposite
                    ' of the current state. BBISelectionElementLock_ItemClick reads it.
                    CurrentFrmMain.BBISelectionElementLock.Tag = False
                    CurrentFrmMain.RPStyles.Visible = False
                Case 0
                    CurrentFrmMain.BBISelectionElementLock.Enabled = True
                    CurrentFrmMain.BBISelectionElementLock.Caption = My.Resources.Text.Control._0210
                    CurrentFrmMain.BBISelectionElementLock.Tag = True
                    If CurrentFrmPageEdit.Selected.DisabledStyles = False Then
                        CurrentFrmMain.RPStyles.Visible = True
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Elements of type HiddenEdit are skipped when locking but are still unlocked. The change
        ''' is bracketed by snapshots. The view is refreshed live when the browser editor is visible
        ''' and reloaded otherwise. StartSelect then recomputes the buttons for the new lock state.
        ''' </summary>
        Friend Shared Sub UpdateSelectedLocked(ByVal locked As Boolean)
            CurrentFrmPageEdit.AddPageSnapShootSelectedElements(EnuSnapShootType.Before, False)
            For Each HElem As ElementBase In CurrentFrmPageEdit.Selected.Elements
                If Not (locked = True AndAlso HElem.ElementType = EnuElementType.HiddenEdit) Then
                    HElem.Locked = locked
                End If
            Next
            CurrentFrmPageEdit.AddPageSnapShootSelectedElements(EnuSnapShootType.After, False)

            If CurrentFrmPageEdit.BrowserEditor.Visible Then
                CurrentFrmPageEdit.LiveUpdateHtmlSelected()
            Else
                CurrentFrmPageEdit.ReloadCurrentEditor()
            End If

            StartSelect()
        End Sub


        Private Shared Sub BBISelectionElementLock_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Tag was set by UpdateElementLock to the state this click should apply.
            UpdateSelectedLocked(CurrentFrmMain.BBISelectionElementLock.Tag)
        End Sub

        Private Shared Sub BBISelectionElementDuplicate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Duplicate goes through the clipboard path: a copy, then a paste with the same
            ' arguments the Paste button uses.
            CurrentFrmPageEdit.ClipboardCopy()
            CurrentFrmPageEdit.ClipboardPaste(-1, -1)
        End Sub

        Private Shared Sub BBISelectionElementDelete_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.DeleteSelectedElement(True)
        End Sub
    End Class

    ''' <summary>
    ''' Drives the unit popup for the width and height buttons of a single selected element: pixels,
    ''' percent, 100 percent or auto. Each choice is written to the current MediaKey's BaseDiv entry
    ''' and then shown again through UpdateUI.
    ''' </summary>
    Public NotInheritable Class RPGSize
        ''' <summary>
        ''' Set by PMElemSize_BeforePopup to the button that opened the popup. The item handlers use
        ''' it to choose between width and height, and do nothing while it is Nothing.
        ''' </summary>
        Private Shared _ActivatorItem As BarButtonItem
        Private Shared _PMElemSize As PopupMenu = CurrentFrmMain.PMElemSize
        Private Shared _BBISizeWidth As BarButtonItem = CurrentFrmMain.BBISizeWidth
        Private Shared _BBISizeHeight As BarButtonItem = CurrentFrmMain.BBISizeHeight
        Private Shared _PMElemSizeBCIPx As BarCheckItem = CurrentFrmMain.PMElemSizeBCIPx
        Private Shared _PMElemSizeBCIPercent As BarCheckItem = CurrentFrmMain.PMElemSizeBCIPercent
        Private Shared _PMElemSizeBCI100Percent As BarCheckItem = CurrentFrmMain.PMElemSizeBCI100Percent
        Private Shared _PMElemSizeBCIAuto As BarCheckItem = CurrentFrmMain.PMElemSizeBCIAuto


        Friend Shared Sub BindEvents()
            AddHandler _PMElemSize.BeforePopup, AddressOf PMElemSize_BeforePopup
            AddHandler _PMElemSizeBCIPx.ItemClick, AddressOf PMElemSizeBCIPx_ItemClick
            AddHandler _PMElemSizeBCIPercent.ItemClick, AddressOf PMElemSizeBCIPercent_ItemClick
            AddHandler _PMElemSizeBCI100Percent.ItemClick, AddressOf PMElemSizeBCI100Percent_ItemClick
            AddHandler _PMElemSizeBCIAuto.ItemClick, AddressOf PMElemSizeBCIAuto
        End Sub

        Friend Shared Sub Init()
        End Sub

        ''' <summary>
        ''' The size group appears only for a single selected element. The percent choice is
        ''' disabled when that element is positioned relative.
        ''' </summary>
        Friend Shared Sub StartSelect()
            If CurrentFrmPageEdit.Selected.DisabledStyles Then
                CurrentFrmMain.RPGSelectionSize.Visible = False
                Exit Sub
            End If
            If CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
                CurrentFrmMain.RPGSelectionSize.Visible = True
                If CurrentFrmPageEdit.Selected.Elements(0).PositionType = CssEnum.PositionMode.relative Then
                    _PMElemSizeBCIPercent.Enabled = False
                Else
                    _PMElemSizeBCIPercent.Enabled = True
                End If
                CurrentFrmMain.RPGSelectionSize.Visible = True
            Else
                CurrentFrmMain.RPGSelectionSize.Visible = False
            End If

        End Sub

        Private Shared Sub PMElemSize_BeforePopup(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
            ' When there is no activator or the selection is not a single element, _ActivatorItem
            ' keeps whatever the previous popup set.
            If _PMElemSize.Activator Is Nothing Or CurrentFrmPageEdit.Selected.Elements.Count <> 1 Then
                Exit Sub
            End If

            _ActivatorItem = _PMElemSize.Activator.item
            If _PMElemSize.Activator.item Is _BBISizeWidth Then
                UpdatePMElemSizeCheck(CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Width)
            ElseIf _PMElemSize.Activator.item Is _BBISizeHeight Then
                UpdatePMElemSizeCheck(CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Height)
            End If
        End Sub

        ''' <summary>
        ''' Auto takes precedence over the unit. A percentage is split by its value: exactly 100
        ''' checks the 100% item, and any other value checks the percent item. Other units check
        ''' nothing.
        ''' </summary>
        Private Shared Sub UpdatePMElemSizeCheck(ByVal sizeUnit As CssUnit)
            If sizeUnit.Auto Then
                _PMElemSizeBCIAuto.Checked = True
            ElseIf sizeUnit.Unit = CssEnum.Unit.pixel Then
                _PMElemSizeBCIPx.Checked = True
            ElseIf sizeUnit.Unit = CssEnum.Unit.percentage And Not (sizeUnit.Value = 100) Then
                _PMElemSizeBCIPercent.Checked = True
            ElseIf sizeUnit.Unit = CssEnum.Unit.percentage And (sizeUnit.Value = 100) Then
                _PMElemSizeBCI100Percent.Checked = True
            End If
        End Sub

        ''' <summary>
        ''' Assumes exactly one selected element. It pushes that element's BaseDiv styles, updates
        ''' the size and position bars, refreshes the resize handles through ToJS, and refreshes
        ''' both property grids so they show the new unit.
        ''' </summary>
        Private Shared Sub UpdateUI()
            _CurrentFrmPageEdit.LiveUpdateStyles(CurrentFrmPageEdit.Selected.Elements(0), "BaseDiv")
            _CurrentFrmPageEdit.UpdateBarSizeAndPosition(CurrentFrmPageEdit.Selected.Elements(0), _CurrentFrmPageEdit.Selected.ZoneName)
            _CurrentFrmPageEdit.ToJS.UpdateResize(CurrentFrmPageEdit.Selected.Elements(0).ID, True)
            CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
            CurrentFrmMain.CtlProperty.UpdatePropertyGrid()
        End Sub

        Private Shared Sub PMElemSizeBCIPx_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If _ActivatorItem Is Nothing Then Exit Sub
            Dim hElem As ElementBase = CurrentFrmPageEdit.Selected.Elements(0)
            ' Before and After style snapshots around a single change let it be undone as one
            ' step.
            _CurrentFrmPageEdit.AddSnapShootStyles(hElem, EnuSnapShootType.Before)
            If _ActivatorItem Is _BBISizeWidth Then
                ' Only the unit is assigned here. Any change to the number is left to CssUnit's
                ' Unit setter.
                hElem.StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Width.Unit = CssEnum.Unit.pixel
            ElseIf _ActivatorItem Is _BBISizeHeight Then
                hElem.StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Height.Unit = CssEnum.Unit.pixel
            End If
            _CurrentFrmPageEdit.AddSnapShootStyles(hElem, EnuSnapShootType.After)
            UpdateUI()
        End Sub

        Private Shared Sub PMElemSizeBCIPercent_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If _ActivatorItem Is Nothing Then Exit Sub
            Dim hElem As ElementBase = CurrentFrmPageEdit.Selected.Elements(0)
            _CurrentFrmPageEdit.AddSnapShootStyles(hElem, EnuSnapShootType.Before)
            If _ActivatorItem Is _BBISizeWidth Then
                hElem.StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Width.Unit = CssEnum.Unit.percentage
            ElseIf _ActivatorItem Is _BBISizeHeight Then
                hElem.StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Height.Unit = CssEnum.Unit.percentage
            End If
            _CurrentFrmPageEdit.AddSnapShootStyles(hElem, EnuSnapShootType.After)
            UpdateUI()
        End Sub

        Private Shared Sub PMElemSizeBCI100Percent_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If _ActivatorItem Is Nothing Then Exit Sub
            Dim hElem As ElementBase = CurrentFrmPageEdit.Selected.Elements(0)
            _CurrentFrmPageEdit.AddSnapShootStyles(hElem, EnuSnapShootType.Before)
            If _ActivatorItem Is _BBISizeWidth Then
                ' A full width also pins Left to 0, and a full height pins Top to 0, so the
                ' element starts at the container edge.
                hElem.StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Width.SetCss("100%")
                hElem.StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Left.SetCss("0")
            ElseIf _ActivatorItem Is _BBISizeHeight Then
                hElem.StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Height.SetCss("100%")
                hElem.StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Top.SetCss("0")
            End If
            _CurrentFrmPageEdit.AddSnapShootStyles(hElem, EnuSnapShootType.After)
            UpdateUI()
        End Sub

        Private Shared Sub PMElemSizeBCIAuto(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If _ActivatorItem Is Nothing Then Exit Sub
            Dim hElem As ElementBase = CurrentFrmPageEdit.Selected.Elements(0)
            _CurrentFrmPageEdit.AddSnapShootStyles(hElem, EnuSnapShootType.Before)
            If _ActivatorItem Is _BBISizeWidth Then
                ' Only the Auto flag is set. The stored value and unit are left as they were.
                hElem.StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Width.Auto = True
            ElseIf _ActivatorItem Is _BBISizeHeight Then
                hElem.StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Height.Auto = True
            End If
            _CurrentFrmPageEdit.AddSnapShootStyles(hElem, EnuSnapShootType.After)
            UpdateUI()
        End Sub

    End Class

End Namespace
