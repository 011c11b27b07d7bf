' Manages the size ribbon group and a popup menu shared by the width and height buttons. It lets a
' single selected element's width or height be set to pixels, percent, 100% or auto for the
' editor's current media key. The shared fields capture the main form's controls when the class is
' first used, so CurrentFrmMain must already be set by then. Before the menu opens, the button
' that opened it is remembered in _ActivatorItem and the matching check item is ticked. Each menu
' click then edits width or height for that button, brackets the change with style snapshots and
' refreshes the editor through UpdateUI.
Namespace Forms.RibbonCore.RPSelection
Public NotInheritable Class RPGSize

    ''' <summary>
    ''' Read once from BaseForm.CurrentFrmMain during type initialization. If the main form is later
    ''' replaced, these fields still point to the old controls.
    ''' </summary>
    Private Shared _PMElemSize As DevExpress.XtraBars.PopupMenu = BaseForm.CurrentFrmMain.PMElemSize
    Private Shared _BBISizeWidth As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISizeWidth
    Private Shared _BBISizeHeight As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.BBISizeHeight
    Private Shared _PMElemSizeBCIPx As DevExpress.XtraBars.BarCheckItem = BaseForm.CurrentFrmMain.PMElemSizeBCIPx
    Private Shared _PMElemSizeBCIPercent As DevExpress.XtraBars.BarCheckItem = BaseForm.CurrentFrmMain.PMElemSizeBCIPercent
    Private Shared _PMElemSizeBCI100Percent As DevExpress.XtraBars.BarCheckItem = BaseForm.CurrentFrmMain.PMElemSizeBCI100Percent
    Private Shared _PMElemSizeBCIAuto As DevExpress.XtraBars.BarCheckItem = BaseForm.CurrentFrmMain.PMElemSizeBCIAuto

    Friend Shared Sub BindEvents()

        AddHandler _PMElemSize.BeforePopup, AddressOf PMElemSize_BeforePopup

        AddHandler _PMElemSizeBCIPx.ItemClick, AddressOf PMElemSizeBCIPx_ItemClick
        AddHandler _PMElemSizeBCIPercent.ItemClick, AddressOf PMElemSizeBCIPercent_ItemClick
        AddHandler _PMElemSizeBCI100Percent.ItemClick, AddressOf PMElemSizeBCI100Percent_ItemClick
        AddHandler _PMElemSizeBCIAuto.ItemClick, AddressOf PMElemSizeBCIAuto
    End Sub

    Friend Shared Sub Init()

    End Sub

#Region "Event"
    Friend Shared Sub StartSelect()

        If CurrentFrmPageEdit.Selected.DisabledStyles Then
            CurrentFrmMain.RPGSelectionSize.Visible = False
            Exit Sub
        End If

        If CurrentFrmPageEdit.Selected.Elements.Count = 1 Then


            CurrentFrmMain.RPGSelectionSize.Visible = True

            ' Percent units are turned off for layout_content elements. For any other single
            ' element the group is shown with every item enabled.
            If CurrentFrmPageEdit.Selected.Elements(0).PositionType = WebElement.Elements.ElementBase.EnuPositionType.layout_content Then
                _PMElemSizeBCIPercent.Enabled = False
            Else
                _PMElemSizeBCIPercent.Enabled = True
            End If
            CurrentFrmMain.RPGSelectionSize.Visible = True

        Else

            ' Hidden for zero or several elements, because every command below reads only
            ' Elements(0).
            CurrentFrmMain.RPGSelectionSize.Visible = False

        End If
    End Sub
#End Region

#Region "UI"
    ''' <summary>
    ''' Holds the width or height button that last opened the menu. It outlives the popup so the
    ''' click handlers know which dimension to change. It stays Nothing until a popup opens with
    ''' exactly one element selected, and each handler does nothing while it is Nothing.
    ''' </summary>
    Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem
    Private Shared Sub PMElemSize_BeforePopup(sender As Object, e As ComponentModel.CancelEventArgs)

        ' With no activator, or a selection that is not exactly one element, _ActivatorItem keeps
        ' its earlier value and no check item is updated.
        If _PMElemSize.Activator Is Nothing = False _
            AndAlso CurrentFrmPageEdit.Selected.Elements.Count = 1 Then

            _ActivatorItem = _PMElemSize.Activator.item

            If _PMElemSize.Activator.item Is _BBISizeWidth Then
                UpdatePMElemSizeCheck(CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Width)
            ElseIf _PMElemSize.Activator.item Is _BBISizeHeight Then
                UpdatePMElemSizeCheck(CurrentFrmPageEdit.Selected.Elements(0).StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Height)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and the first match wins: Auto beats any unit, pixel comes next, then
    ''' percentage split at exactly 100. Example: 100 percent ticks the 100% item, and 50 percent
    ''' ticks Percent. A unit that is neither pixel nor percentage ticks nothing.
    ''' </summary>
    Private Shared Sub UpdatePMElemSizeCheck(cssUnit As WebElement.StylesManager.CssItems.CssUnit)

        If cssUnit.Auto = True Then
            _PMElemSizeBCIAuto.Checked = True
            Exit Sub
        End If

        If cssUnit.Unit = WebElement.StylesManager.CssItems.CssEnum.Unit.pixel Then
            _PMElemSizeBCIPx.Checked = True
            Exit Sub
        End If

        If cssUnit.Unit = WebElement.StylesManager.CssItems.CssEnum.Unit.percentage _
            And cssUnit.Value <> 100 Then
            _PMElemSizeBCIPercent.Checked = True
            Exit Sub
        End If

        If cssUnit.Unit = WebElement.StylesManager.CssItems.CssEnum.Unit.percentage _
            And cssUnit.Value = 100 Then
            _PMElemSizeBCI100Percent.Checked = True
        End If

    End Sub
#End Region


#Region "Commande"

    ''' <summary>
    ''' Pushes the element's BaseDiv styles to the live editor and calls UpdateResize on the script
    ''' side with the element's ID. It then refreshes the CSS property grid and the property panel
    ''' so both show the new values.
    ''' </summary>
    Private Shared Sub UpdateUI()
        CurrentFrmPageEdit.LiveUpdateStyles(CurrentFrmPageEdit.Selected.Elements(0), "BaseDiv")
        CurrentFrmPageEdit.ToJS.UpdateResize(CurrentFrmPageEdit.Selected.Elements(0).ID, True)
        CurrentFrmMain.CtlStyles.CtlStylesCss.PropertyGrid.Refresh()
        CurrentFrmMain.CtlProperty.UpdatePropertyGrid()
    End Sub
    Private Shared Sub PMElemSizeBCIPx_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        If _ActivatorItem Is Nothing = False Then
            With CurrentFrmPageEdit.Selected.Elements(0)
                ' Only Unit is assigned, so this code leaves the numeric value untouched. The
                ' Before and After snapshots surround the single style change.
                CurrentFrmPageEdit.AddSnapShootStyles(CurrentFrmPageEdit.Selected.Elements(0), Tools.Enu.EnuSnapShootType.Before)
                If _ActivatorItem Is _BBISizeWidth Then
                    .StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Width.Unit = WebElement.StylesManager.CssItems.CssEnum.Unit.pixel
                ElseIf _ActivatorItem Is _BBISizeHeight Then
                    .StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Height.Unit = WebElement.StylesManager.CssItems.CssEnum.Unit.pixel
                End If
                CurrentFrmPageEdit.AddSnapShootStyles(CurrentFrmPageEdit.Selected.Elements(0), Tools.Enu.EnuSnapShootType.After)
                UpdateUI()
            End With
        End If

    End Sub

    Private Shared Sub PMElemSizeBCIPercent_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        If _ActivatorItem Is Nothing = False Then
            With CurrentFrmPageEdit.Selected.Elements(0)
                CurrentFrmPageEdit.AddSnapShootStyles(CurrentFrmPageEdit.Selected.Elements(0), Tools.Enu.EnuSnapShootType.Before)
                If _ActivatorItem Is _BBISizeWidth Then
                    ' Same pattern as the pixel handler, but switching the unit to percentage. The
                    ' menu item is disabled for layout_content elements by StartSelect.
                    .StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Width.Unit = WebElement.StylesManager.CssItems.CssEnum.Unit.percentage
                ElseIf _ActivatorItem Is _BBISizeHeight Then
                    .StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Height.Unit = WebElement.StylesManager.CssItems.CssEnum.Unit.percentage
                End If
                CurrentFrmPageEdit.AddSnapShootStyles(CurrentFrmPageEdit.Selected.Elements(0), Tools.Enu.EnuSnapShootType.After)
                UpdateUI()
            End With
        End If


    End Sub

    Private Shared Sub PMElemSizeBCI100Percent_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        If _ActivatorItem Is Nothing = False Then
            With CurrentFrmPageEdit.Selected.Elements(0)
                CurrentFrmPageEdit.AddSnapShootStyles(CurrentFrmPageEdit.Selected.Elements(0), Tools.Enu.EnuSnapShootType.Before)
                If _ActivatorItem Is _BBISizeWidth Then
                    ' Along with the 100% size, the matching offset is reset to 0: Left for width
                    ' here, and Top for height in the other branch.
                    .StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Width.SetCss("100%")
                    .StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Left.SetCss("0")
                ElseIf _ActivatorItem Is _BBISizeHeight Then
                    .StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Height.SetCss("100%")
                    .StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Top.SetCss("0")
                End If
                CurrentFrmPageEdit.AddSnapShootStyles(CurrentFrmPageEdit.Selected.Elements(0), Tools.Enu.EnuSnapShootType.After)
                UpdateUI()

            End With
        End If
    End Sub

    Private Shared Sub PMElemSizeBCIAuto(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

        If _ActivatorItem Is Nothing = False Then
            With CurrentFrmPageEdit.Selected.Elements(0)

                CurrentFrmPageEdit.AddSnapShootStyles(CurrentFrmPageEdit.Selected.Elements(0), Tools.Enu.EnuSnapShootType.Before)

                If _ActivatorItem Is _BBISizeWidth Then
                    ' Sets only the Auto flag. UpdatePMElemSizeCheck tests Auto first, so the next
                    ' popup ticks Auto whatever unit remains.
                    .StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Width.Auto = True
                ElseIf _ActivatorItem Is _BBISizeHeight Then
                    .StylesSkin.BaseDiv(CurrentFrmPageEdit.MediaKey).Height.Auto = True
                End If
                CurrentFrmPageEdit.AddSnapShootStyles(CurrentFrmPageEdit.Selected.Elements(0), Tools.Enu.EnuSnapShootType.After)

                UpdateUI()

            End With
        End If
    End Sub

#End Region

End Class
End Namespace
