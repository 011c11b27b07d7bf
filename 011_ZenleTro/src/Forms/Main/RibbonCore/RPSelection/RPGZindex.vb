' Controls the ribbon group that holds the four stacking-order buttons for the current selection,
' and sets up tooltips for the selection and clipboard buttons of the main form. BindEvents
' attaches the click handlers. StartSelect decides on each call whether Activate shows or hides
' the group. Each click handler runs the same five steps: take a snapshot, reorder each selected
' element in the page model, refresh the element map, push all z-indexes through ToJS, then take a
' second snapshot. The only state shared between these methods is the five Shared control
' references captured from CurrentFrmMain.
Namespace Forms.Main.RibbonCore.RPSelection
    Public NotInheritable Class RPGZindex


        ''' <summary>
        ''' The group and the four buttons are read from CurrentFrmMain when the shared fields are
        ''' initialized. That form must therefore exist before any member of this class is first
        ''' used, and a form assigned to CurrentFrmMain later is not reached through these
        ''' references.
        ''' </summary>
        Private Shared _RPGSelectionZindex As DevExpress.XtraBars.Ribbon.RibbonPageGroup = CurrentFrmMain.RPGSelectionZindex
        Private Shared _BBISelectionSupFirst As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.BBISelectionSupFirst
        Private Shared _BBISelectionSupOver As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.BBISelectionSupOver
        Private Shared _BBISelectionSupLast As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.BBISelectionSupLast
        Private Shared _BBISelectionSupUnder As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.BBISelectionSupUnder
#Region "Public Shared"


        ''' <summary>
        ''' Attaches one handler per button. Calling it a second time would add another handler to
        ''' each button, so every click would then run its handler twice.
        ''' </summary>
        Friend Shared Sub BindEvents()

            AddHandler _BBISelectionSupFirst.ItemClick, AddressOf BBISelectionSupFirst_ItemClick
            AddHandler _BBISelectionSupOver.ItemClick, AddressOf BBISelectionSupOver_ItemClick
            AddHandler _BBISelectionSupLast.ItemClick, AddressOf BBISelectionSupLast_ItemClick
            AddHandler _BBISelectionSupUnder.ItemClick, AddressOf BBISelectionSupUnder_ItemClick

        End Sub

#End Region
#Region " Public Shared ReadOnly "


        ''' <summary>
        ''' Has no body; the buttons and group are touched only by BindEvents, StartSelect and the
        ''' click handlers.
        ''' </summary>
        Friend Shared Sub Init()
        End Sub


#End Region
#Region " Friend Shared Sub StartSelect() "


        ''' <summary>
        ''' Three cases disable and hide the group: the selection has DisabledStyles set, the
        ''' selection has no elements, or its first element has relative PositionType. Every other
        ''' case shows it. Only the first element is checked, so the rest of a multi-element
        ''' selection never affects the result.
        ''' </summary>
        Friend Shared Sub StartSelect()
            If CurrentFrmPageEdit.Selected.DisabledStyles Then
                Activate(False)
                Exit Sub
            End If
            If CurrentFrmPageEdit.Selected.Elements.Count > 0 Then
                ' Example: a relative element selected first and a non-relative one second
                ' disables the group, while the reverse order enables it.
                If CurrentFrmPageEdit.Selected.Elements.Item(0).PositionType = WebElement.StylesManager.CssItems.CssEnum.PositionMode.relative Then
                    Activate(False)
                Else
                    Activate(True)
                End If
            Else
                Activate(False)
            End If
        End Sub


#End Region
#Region " Private Shared Sub Activate(ByVal enabled As Boolean) "

        ''' <summary>
        ''' One flag drives both the buttons' Enabled state and the group's Visible state, so this
        ''' method never shows the group with its buttons disabled or hides it with them enabled.
        ''' </summary>
        Private Shared Sub Activate(ByVal enabled As Boolean)
            _BBISelectionSupFirst.Enabled = enabled
            _BBISelectionSupOver.Enabled = enabled
            _BBISelectionSupLast.Enabled = enabled
            _BBISelectionSupUnder.Enabled = enabled
            _RPGSelectionZindex.Visible = enabled
        End Sub


#End Region

#Region " Private Shared Sub BBISelectionSupFirst_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) "

        Private Shared Sub BBISelectionSupFirst_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The Before snapshot is taken ahead of any ZindexLast call so it records the indexes
            ' prior to the change; the After snapshot at the end pairs with it.
            CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.Before)
            ' Each selected element is changed through the page model by its ID, in the order the
            ' selection lists them.
            For Each el As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                CurrentFrmPageEdit.PageConnection.Page.ZindexLast(el.ID)
            Next
            ' The element map refresh with the ZIndex action and UpdateAllZIndex both come after
            ' the loop, so they see the model once every selected element has been changed rather
            ' than part-way through.
            CurrentFrmPageEdit.ControlElementMap.RunElementMap(Controls.CtlElementMap.EnuElementMapAction.ZIndex, CurrentFrmPageEdit.Selected.Elements)
            CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
            CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.After)
        End Sub


#End Region
#Region " Private Shared Sub BBISelectionSupOver_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) "

        ''' <summary>
        ''' Same five-step sequence as the handler above, calling ZindexNext for each selected
        ''' element.
        ''' </summary>
        Private Shared Sub BBISelectionSupOver_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.Before)
            For Each el As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                CurrentFrmPageEdit.PageConnection.Page.ZindexNext(el.ID)
            Next
            CurrentFrmPageEdit.ControlElementMap.RunElementMap(Controls.CtlElementMap.EnuElementMapAction.ZIndex, CurrentFrmPageEdit.Selected.Elements)
            CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
            CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.After)
        End Sub


#End Region
#Region " Private Shared Sub BBISelectionSupLast_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) "

        ''' <summary>
        ''' Same sequence calling ZindexFirst; note that the SupLast button is wired to ZindexFirst
        ''' here, while SupFirst is wired to ZindexLast.
        ''' </summary>
        Private Shared Sub BBISelectionSupLast_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.Before)
            For Each el As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                CurrentFrmPageEdit.PageConnection.Page.ZindexFirst(el.ID)
            Next
            CurrentFrmPageEdit.ControlElementMap.RunElementMap(Controls.CtlElementMap.EnuElementMapAction.ZIndex, CurrentFrmPageEdit.Selected.Elements)
            CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
            CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.After)
        End Sub


#End Region
#Region " Private Shared Sub BBISelectionSupUnder_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) "

        ''' <summary>
        ''' Same sequence calling ZindexBack for each selected element.
        ''' </summary>
        Private Shared Sub BBISelectionSupUnder_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.Before)
            For Each el As WebElement.Elements.ElementBase In CurrentFrmPageEdit.Selected.Elements
                CurrentFrmPageEdit.PageConnection.Page.ZindexBack(el.ID)
            Next
            CurrentFrmPageEdit.ControlElementMap.RunElementMap(Controls.CtlElementMap.EnuElementMapAction.ZIndex, CurrentFrmPageEdit.Selected.Elements)
            CurrentFrmPageEdit.ToJS.UpdateAllZIndex()
            CurrentFrmPageEdit.AddPageSnapShootAllElementsIndex(Tools.Enu.EnuSnapShootType.After)
        End Sub


#End Region


    End Class
    ''' <summary>
    ''' Registers a tooltip with a title and a description for the clipboard, selection,
    ''' stacking-order and alignment buttons of the main form, taking both texts from the
    ''' CoreToolTip resources.
    ''' </summary>
    Friend NotInheritable Class ToolTip
        Friend Shared Sub Init()
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIElementClipboardCopy, My.Resources.Text.CoreToolTip._025, My.Resources.Text.CoreToolTip._026)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIElementClipboardCut, My.Resources.Text.CoreToolTip._027, My.Resources.Text.CoreToolTip._028)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIElementClipboardPaste, My.Resources.Text.CoreToolTip._029, My.Resources.Text.CoreToolTip._030)

            ' The page paste button reuses the same two resource texts as the element paste
            ' button.
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBIPageClipboardPaste, My.Resources.Text.CoreToolTip._029, My.Resources.Text.CoreToolTip._030)

            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionElementLock, My.Resources.Text.CoreToolTip._119, My.Resources.Text.CoreToolTip._120)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionElementDuplicate, My.Resources.Text.CoreToolTip._121, My.Resources.Text.CoreToolTip._122)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionElementDelete, My.Resources.Text.CoreToolTip._123, My.Resources.Text.CoreToolTip._124)

            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionSupFirst, My.Resources.Text.CoreToolTip._125, My.Resources.Text.CoreToolTip._126)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionSupOver, My.Resources.Text.CoreToolTip._127, My.Resources.Text.CoreToolTip._128)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionSupUnder, My.Resources.Text.CoreToolTip._129, My.Resources.Text.CoreToolTip._130)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionSupLast, My.Resources.Text.CoreToolTip._131, My.Resources.Text.CoreToolTip._132)

            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignLeft, My.Resources.Text.CoreToolTip._133, My.Resources.Text.CoreToolTip._134)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignVMiddle, My.Resources.Text.CoreToolTip._135, My.Resources.Text.CoreToolTip._136)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignRight, My.Resources.Text.CoreToolTip._137, My.Resources.Text.CoreToolTip._138)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignTop, My.Resources.Text.CoreToolTip._139, My.Resources.Text.CoreToolTip._140)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignBottom, My.Resources.Text.CoreToolTip._141, My.Resources.Text.CoreToolTip._142)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignHMiddle, My.Resources.Text.CoreToolTip._143, My.Resources.Text.CoreToolTip._144)

            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignRepartirL, My.Resources.Text.CoreToolTip._145, My.Resources.Text.CoreToolTip._146)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignRepartirH, My.Resources.Text.CoreToolTip._147, My.Resources.Text.CoreToolTip._148)

            ' The line-alignment buttons reuse the titles of the matching alignment buttons above,
            ' for example LineMiddle takes the VMiddle title, and each gets its own description.
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignLineLeft, My.Resources.Text.CoreToolTip._133, My.Resources.Text.CoreToolTip._170)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignLineCenter, My.Resources.Text.CoreToolTip._143, My.Resources.Text.CoreToolTip._171)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignLineRight, My.Resources.Text.CoreToolTip._137, My.Resources.Text.CoreToolTip._172)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignLineTop, My.Resources.Text.CoreToolTip._139, My.Resources.Text.CoreToolTip._173)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignLineBottom, My.Resources.Text.CoreToolTip._141, My.Resources.Text.CoreToolTip._174)
            Tools.Frm.CreateToolTip(BaseForm.CurrentFrmMain.BBISelectionAlignLineMiddle, My.Resources.Text.CoreToolTip._135, My.Resources.Text.CoreToolTip._175)
        End Sub

    End Class


End Namespace
