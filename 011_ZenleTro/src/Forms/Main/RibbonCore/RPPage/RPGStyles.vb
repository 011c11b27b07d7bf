' Drives the Page ribbon's styles group by wiring its buttons and check items to handlers that
' edit the body of the page open in the editor. StartSelect pulls the full-screen toggle and the
' five publication-size check items into line with the page's stored state. Each handler writes to
' the page model and then calls the same refresh routine, so the ribbon always mirrors the model
' after a click. Edits sit between two snapshot calls: one untyped before the change and one of
' type PageUpdate after it. Live preview updates follow the second snapshot. A shared flag mutes
' the size handler while UpdateSizePubl sets check states in code, so a refresh is never taken for
' a user choice.
Imports zenleTro.DB
Imports zenleTro.Elements
Imports zenleTro.WebTemplate.Templates
Imports zenleTro.WebElement.LinksManager

Namespace Forms.Main.RibbonCore.RPPage
    Public NotInheritable Class RPGStyles
        '=============================================================================================================================
        '= Gestion événement
        '=============================================================================================================================
        Friend Shared Sub BindEvents()
            ' AddHandler adds a new subscription on each call, so this must run once per main
            ' form; a second call would make every click run its handler twice.
            AddHandler BaseForm.CurrentFrmMain.BBIPageStylesPageLinks.ItemClick, AddressOf BBIPageStylesPageLinks_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageStylesBody.ItemClick, AddressOf BBIPageStylesBody_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageStylesWorkSpace.ItemClick, AddressOf BBIPageStylesWorkSpace_ItemClick
            AddHandler BaseForm.CurrentFrmMain.PMPageRespBBIPageFullScreen.ItemClick, AddressOf PMPageRespBBIPageFullScreen_ItemClick

            ' All five size items share one handler, which tells them apart by the integer in each
            ' item's Tag. CheckedChanged fires on unchecking as well as checking, so the handler
            ' also sees the item being turned off.
            AddHandler BaseForm.CurrentFrmMain.BBIPageStyleSizePubl_Width_Default.CheckedChanged, AddressOf BBIPageStylesSizePubl_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageStyleSizePubl_Width_100.CheckedChanged, AddressOf BBIPageStylesSizePubl_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageStyleSizePubl_Height_Default.CheckedChanged, AddressOf BBIPageStylesSizePubl_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageStyleSizePubl_Height_Adapt.CheckedChanged, AddressOf BBIPageStylesSizePubl_ItemClick
            AddHandler BaseForm.CurrentFrmMain.BBIPageStyleSizePubl_Height_AutoRel.CheckedChanged, AddressOf BBIPageStylesSizePubl_ItemClick
        End Sub

        '=============================================================================================================================
        '= Gestion 
        '=============================================================================================================================
        Friend Shared Sub Init()
        End Sub

        ''' <summary>
        ''' Brings both toggles into line with the current page. The two refreshes touch separate
        ''' ribbon items, so their order does not matter.
        ''' </summary>
        Friend Shared Sub StartSelect()
            UpdateSizePubl()
            UpdateFullScreen()
        End Sub
        '=============================================================================================================================
        '= Gestion Ecran
        '=============================================================================================================================
        Private Shared _BlockSizePublHandler As Boolean = False
        '---------------------------------------------------------------------------------------------
        ' Pleine Page 
        '---------------------------------------------------------------------------------------------
        Private Shared Sub UpdateFullScreen()
            ' The button works as a toggle whose Tag records the state it was drawn for. A
            ' percentage body width means full screen is on, so the caption and glyph offer to
            ' turn it off. Any other unit is treated as pixels and offers to turn it on. The click
            ' handler reads this Tag instead of reading the page again.
            If BaseForm.CurrentFrmPageEdit.PageConnection.Page.GetPageXBodyWidth().Unit = WebElement.StylesManager.CssItems.CssEnum.Unit.percentage Then
                BaseForm.CurrentFrmMain.PMPageRespBBIPageFullScreen.Caption = My.Resources.Text.Control._0406
                BaseForm.CurrentFrmMain.PMPageRespBBIPageFullScreen.Tag = "%"
                BaseForm.CurrentFrmMain.PMPageRespBBIPageFullScreen.Glyph = My.Resources.Image.Common.FullScreenOff
            Else
                BaseForm.CurrentFrmMain.PMPageRespBBIPageFullScreen.Caption = My.Resources.Text.Control._0407
                BaseForm.CurrentFrmMain.PMPageRespBBIPageFullScreen.Tag = "px"
                BaseForm.CurrentFrmMain.PMPageRespBBIPageFullScreen.Glyph = My.Resources.Image.Common.FullScreenOn
            End If
        End Sub

        Private Shared Sub PMPageRespBBIPageFullScreen_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The untyped snapshot records the page before the width change; the PageUpdate
            ' snapshot further down records it after.
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage()
            ' A Tag of "%" means the page is already full width, so the width is cleared with an
            ' empty CSS value. A Tag of "px" sets the width to 100%. Any other Tag changes nothing
            ' but still runs the snapshots and refreshes. Only the BaseDiv style for the page's
            ' current MediaKey is written, so other media keys keep their own widths.
            Select Case e.Item.Tag
                Case "%"
                    BaseForm.CurrentFrmPageEdit.PageConnection.Page.XBody.StylesSkin.BaseDiv(BaseForm.CurrentFrmPageEdit.PageConnection.Page.MediaKey).Width.SetCss("")
                Case "px"
                    BaseForm.CurrentFrmPageEdit.PageConnection.Page.XBody.StylesSkin.BaseDiv(BaseForm.CurrentFrmPageEdit.PageConnection.Page.MediaKey).Width.SetCss("100%")

            End Select
            BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(zenleTro.Tools.Enu.EnuSnapShootType.PageUpdate)
            ' Once the model has changed, the preview is resized, the BaseDiv styles are applied
            ' again, the selection bar is moved and the CSS property grid is reloaded.
            ' UpdateFullScreen runs last to flip the caption, Tag and glyph to the new state.
            BaseForm.CurrentFrmPageEdit.LiveUpdateBodyTypeResize()
            BaseForm.CurrentFrmPageEdit.LiveUpdateStyles(BaseForm.CurrentFrmPageEdit.PageConnection.Page.XBody, "BaseDiv")
            BaseForm.CurrentFrmPageEdit.UpdateBarSizeAndPosition(BaseForm.CurrentFrmPageEdit.PageConnection.Page.XBody, "BaseDiv")
            BaseForm.CurrentFrmMain.CtlStyles.CtlStylesCss.UpdatePropertyGrid()
            UpdateFullScreen()
        End Sub

        Private Shared Sub BBIPageStylesPageLinks_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' The Body zone of XBody is selected first because the dialog is built from the
            ' editor's current selection and zone name. ShowDialog blocks, so the live link-style
            ' update runs only after the dialog closes, whatever result it returned.
            BaseForm.CurrentFrmPageEdit.SelectElements("XBody", "Body")
            Dim frm As New WebElement.Editors.Form.FrmPageFontLinks(BaseForm.CurrentFrmPageEdit.Selected.Elements, BaseForm.CurrentFrmPageEdit.Selected.ZoneName)
            frm.ShowDialog()
            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesLinksSelected()
        End Sub

        Private Shared Sub BBIPageStylesBody_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Selects the zone (Body here, BaseDiv for the workspace button) and then switches to
            ' the Styles ribbon page, so the styles shown there are those of that zone.
            BaseForm.CurrentFrmPageEdit.SelectElements("XBody", "Body")
            BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPStyles
        End Sub

        Private Shared Sub BBIPageStylesWorkSpace_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.SelectElements("XBody", "BaseDiv")
            BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPStyles
        End Sub

        '=============================================================================================================================
        '= Dimention publication
        '=============================================================================================================================
        Friend Shared Sub UpdateSizePubl()
            ' Returns silently when there is no main form or no current page, leaving the check
            ' items as they were.
            If BaseForm.CurrentFrmMain Is Nothing Then Return
            Dim MyBody As PageXbody = GetCurrXBody()
            If MyBody Is Nothing Then Return
            Dim WC As Boolean
            Dim AA As Boolean
            Dim AR As Boolean
            ' Example: WidthControl FullWidth with HeightControl AutoRelative gives WC=True,
            ' AA=False and AR=True. Width_100 and Height_AutoRel are then checked and both
            ' defaults unchecked. Any height mode other than AutoAdapt or AutoRelative checks
            ' Height_Default.
            WC = (MyBody.WidthControl = PageXbody.EnuXBodyWidthControl.FullWidth)
            AA = (MyBody.HeightControl = PageXbody.EnuXBodyHeightControl.AutoAdapt)
            AR = (MyBody.HeightControl = PageXbody.EnuXBodyHeightControl.AutoRelative)

            ' Setting Checked raises CheckedChanged, so the flag stays raised across these
            ' assignments and the size handler returns at once instead of treating them as clicks.
            _BlockSizePublHandler = True
            BaseForm.CurrentFrmMain.BBIPageStyleSizePubl_Width_Default.Checked = Not WC
            BaseForm.CurrentFrmMain.BBIPageStyleSizePubl_Width_100.Checked = WC

            BaseForm.CurrentFrmMain.BBIPageStyleSizePubl_Height_Default.Checked = Not (AA Or AR)
            BaseForm.CurrentFrmMain.BBIPageStyleSizePubl_Height_Adapt.Checked = AA
            BaseForm.CurrentFrmMain.BBIPageStyleSizePubl_Height_AutoRel.Checked = AR

            _BlockSizePublHandler = False
        End Sub

        Private Shared Sub BBIPageStylesSizePubl_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Skips changes made by UpdateSizePubl while it syncs the items.
            If _BlockSizePublHandler Then Exit Sub
            If BaseForm.CurrentFrmMain Is Nothing Then Exit Sub
            Dim MyBody As PageXbody = GetCurrXBody()
            If MyBody Is Nothing Then Exit Sub
            Try
                Dim BCI As DevExpress.XtraBars.BarCheckItem = sender
                Dim Checked As Boolean = BCI.Checked
                ' An uncheck is answered by checking the same item again and returning, so the
                ' user cannot clear an option by clicking it a second time. That re-check raises
                ' CheckedChanged again, this time as a check, and the nested call runs the rest of
                ' the handler for the same Tag.
                If Not Checked Then
                    BCI.Checked = True
                    Exit Sub
                End If
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage()
                ' The old modes are kept so that PageUpdated is set only when this click really
                ' changed the width or the height. Choosing the mode already in force leaves the
                ' page unmodified, although both snapshots are still taken.
                Dim OldWC As PageXbody.EnuXBodyWidthControl = MyBody.WidthControl
                Dim OldHC As PageXbody.EnuXBodyHeightControl = MyBody.HeightControl


                ' Tag must hold an integer. Tags 1 and 2 set the width mode only, tags 1001 to
                ' 1003 set the height mode only, and any other value changes nothing. A
                ' non-numeric Tag makes CInt throw, and the Catch block reports it.
                Dim x = CInt(BCI.Tag)

                Select Case x
                    Case 1
                        MyBody.WidthControl = PageXbody.EnuXBodyWidthControl.Normal
                    Case 2
                        MyBody.WidthControl = PageXbody.EnuXBodyWidthControl.FullWidth
                    Case 1001
                        MyBody.HeightControl = PageXbody.EnuXBodyHeightControl.Normal
                    Case 1002
                        MyBody.HeightControl = PageXbody.EnuXBodyHeightControl.AutoAdapt
                    Case 1003
                        MyBody.HeightControl = PageXbody.EnuXBodyHeightControl.AutoRelative
                End Select

                If (OldWC = MyBody.WidthControl) = False Or (OldHC = MyBody.HeightControl) = False Then

                    If BaseForm.CurrentFrmPageEdit IsNot Nothing Then BaseForm.CurrentFrmPageEdit.PageUpdated = True
                End If
                ' Syncing all five items under the block flag unchecks the sibling options to
                ' match the model. For example, checking Height_Adapt leaves Height_Default and
                ' Height_AutoRel unchecked.
                UpdateSizePubl()
                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(zenleTro.Tools.Enu.EnuSnapShootType.PageUpdate)
            Catch ex As Exception
                ' Exceptions are reported through OEBug.Capture and not rethrown.
                OEBug.Capture(ex)
            Finally

            End Try
        End Sub

        ''' <summary>
        ''' Finds the page through DB.DBTools.CurrPage and returns Nothing when there is no current
        ''' page, so callers can stop early.
        ''' </summary>
        Private Shared Function GetCurrXBody() As PageXbody
            Dim MyPage As WebElement.Page = DB.DBTools.CurrPage
            If MyPage Is Nothing Then Return Nothing
            Return MyPage.XBody
        End Function

    End Class



End Namespace
