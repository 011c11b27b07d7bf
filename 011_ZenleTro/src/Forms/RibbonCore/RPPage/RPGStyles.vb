' Keeps the page-styles ribbon group in step with the current page body and applies its commands.
' StartSelect refreshes two things: the full-screen button, whose Tag records whether the body
' width is in percent or pixels, and the size check items, which mirror the body's width and
' height modes. Full-screen and size clicks change the page between Before and After snapshots and
' then call the same refresh methods. The other buttons only select a body zone and then switch to
' the styles ribbon page or open a dialog.
Namespace Forms.RibbonCore.RPPage

    Public NotInheritable Class RPGStyles

#Region "BindEvents"
        Friend Shared Sub BindEvents()
            AddHandler CurrentFrmMain.BBIPageStylesPageLinks.ItemClick, AddressOf BBIPageStylesPageLinks_ItemClick
            AddHandler CurrentFrmMain.BBIPageStylesBody.ItemClick, AddressOf BBIPageStylesBody_ItemClick
            AddHandler CurrentFrmMain.BBIPageStylesWorkSpace.ItemClick, AddressOf BBIPageStylesWorkSpace_ItemClick
            AddHandler CurrentFrmMain.PMPageRespBBIPageFullScreen.ItemClick, AddressOf PMPageRespBBIPageFullScreen_ItemClick
            ' All five size items share one handler, which tells them apart by the integer in each
            ' item's Tag.
            AddHandler CurrentFrmMain.BBIPageStyleSizePubl_Width_Default.CheckedChanged, AddressOf BBIPageStylesSizePubl_ItemClick
            AddHandler CurrentFrmMain.BBIPageStyleSizePubl_Width_100.CheckedChanged, AddressOf BBIPageStylesSizePubl_ItemClick
            AddHandler CurrentFrmMain.BBIPageStyleSizePubl_Height_Default.CheckedChanged, AddressOf BBIPageStylesSizePubl_ItemClick
            AddHandler CurrentFrmMain.BBIPageStyleSizePubl_Height_Adapt.CheckedChanged, AddressOf BBIPageStylesSizePubl_ItemClick
            AddHandler CurrentFrmMain.BBIPageStyleSizePubl_Height_AutoRel.CheckedChanged, AddressOf BBIPageStylesSizePubl_ItemClick
        End Sub
#End Region

#Region "Init"
        Friend Shared Sub Init()

        End Sub
#End Region

#Region "StartSelect"

        Friend Shared Sub StartSelect()
            UpdateSizePubl()
            UpdateFullScreen()
        End Sub


        Private Shared Sub UpdateFullScreen()
            ' A percentage width counts as full screen, so the button offers the way back and its
            ' Tag is %. Any other unit gives a Tag of px and offers full screen.
            If CurrentFrmPageEdit.PageConnection.Page.GetPageXBodyWidth.Unit = WebElement.StylesManager.CssItems.CssEnum.Unit.percentage Then
                CurrentFrmMain.PMPageRespBBIPageFullScreen.Caption = My.Resources.Text.Control._0406
                CurrentFrmMain.PMPageRespBBIPageFullScreen.Tag = "%"
                CurrentFrmMain.PMPageRespBBIPageFullScreen.Glyph = My.Resources.Image.Common.FullScreenOff
            Else
                CurrentFrmMain.PMPageRespBBIPageFullScreen.Caption = My.Resources.Text.Control._0407
                CurrentFrmMain.PMPageRespBBIPageFullScreen.Tag = "px"
                CurrentFrmMain.PMPageRespBBIPageFullScreen.Glyph = My.Resources.Image.Common.FullScreenOn
            End If
        End Sub

        Friend Shared Sub UpdateSizePubl()
            If CurrentFrmMain IsNot Nothing Then
                Dim theXBody As Elements.PageXbody = GetCurrXBody()

                If theXBody IsNot Nothing Then

                    ' Width has two modes and height three. Each flag marks one non-default mode,
                    ' and a group's default item is checked when none of its flags is set.
                    Dim w0 As Boolean = theXBody.WidthControl = Elements.PageXbody.EnuXBodyWidthControl.FullWidth
                    Dim h2 As Boolean = theXBody.HeightControl = Elements.PageXbody.EnuXBodyHeightControl.AutoAdapt
                    Dim h3 As Boolean = theXBody.HeightControl = Elements.PageXbody.EnuXBodyHeightControl.AutoRelative

                    ' Setting Checked from code raises CheckedChanged. This flag makes the shared
                    ' handler ignore those events, so the refresh is not taken for user clicks.
                    _BlockSizePublHandler = True
                    CurrentFrmMain.BBIPageStyleSizePubl_Width_Default.Checked = Not w0
                    CurrentFrmMain.BBIPageStyleSizePubl_Width_100.Checked = w0

                    CurrentFrmMain.BBIPageStyleSizePubl_Height_Default.Checked = Not (h2 Or h3)
                    CurrentFrmMain.BBIPageStyleSizePubl_Height_Adapt.Checked = h2
                    CurrentFrmMain.BBIPageStyleSizePubl_Height_AutoRel.Checked = h3
                    _BlockSizePublHandler = False

                End If
            End If
        End Sub

        ''' <summary>
        ''' True only while UpdateSizePubl is writing the check states.
        ''' </summary>
        Shared _BlockSizePublHandler As Boolean = False

#End Region

        Private Shared Sub PMPageRespBBIPageFullScreen_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
            ' UpdateFullScreen set this Tag. A % Tag clears the workspace width for the page's
            ' current media key, and a px Tag sets it to 100%.
            Select Case e.Item.Tag
                Case "%"
                    CurrentFrmPageEdit.PageConnection.Page.XBody.StylesSkin.BaseDiv(CurrentFrmPageEdit.PageConnection.Page.MediaKey).Width.SetCss("")
                Case "px"
                    CurrentFrmPageEdit.PageConnection.Page.XBody.StylesSkin.BaseDiv(CurrentFrmPageEdit.PageConnection.Page.MediaKey).Width.SetCss("100%")
            End Select
            CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
            ' After the CSS change the editor is resized and restyled live, the style grid is
            ' refreshed, and the button is redrawn for the new unit.
            CurrentFrmPageEdit.LiveUpdateBodyTypeResize()
            CurrentFrmPageEdit.LiveUpdateStyles(CurrentFrmPageEdit.PageConnection.Page.XBody, "BaseDiv", WebElement.StylesManager.StylesZone.EnuStyleState.Normal)
            CurrentFrmMain.CtlStyles.CtlStylesCss.UpdatePropertyGrid()
            UpdateFullScreen()
        End Sub


        Private Shared Sub BBIPageStylesPageLinks_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.SelectElements("XBody", "Body")
            ' The links dialog edits the Body zone just selected. It is modal, so the live update
            ' runs only after it closes.
            Dim p = New WebElement.Editors.Form.FrmPageFontLinks(CurrentFrmPageEdit.Selected.Elements, CurrentFrmPageEdit.Selected.ZoneName)
            p.ShowDialog()
            CurrentFrmPageEdit.LiveUpdateStylesLinksSelected()
        End Sub
        Private Shared Sub BBIPageStylesBody_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.SelectElements("XBody", "Body")
            CurrentFrmMain.Ribbon.SelectedPage = CurrentFrmMain.RPStyles
        End Sub
        Private Shared Sub BBIPageStylesWorkSpace_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.SelectElements("XBody", "BaseDiv")
            CurrentFrmMain.Ribbon.SelectedPage = CurrentFrmMain.RPStyles
        End Sub


        Private Shared Sub BBIPageStylesSizePubl_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
            If _BlockSizePublHandler = False Then
                If CurrentFrmMain IsNot Nothing Then
                    Dim theXBody As Elements.PageXbody = GetCurrXBody()
                    If theXBody IsNot Nothing Then
                        Try
                            Dim clickedItem As DevExpress.XtraBars.BarCheckItem = CType(sender, DevExpress.XtraBars.BarCheckItem)
                            ' Clicking a checked item unchecks it. Setting it back to True raises
                            ' CheckedChanged again, and that nested call applies the mode, so each
                            ' group keeps one item checked.
                            If clickedItem.Checked = False Then
                                clickedItem.Checked = True
                            Else

                                CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)

                                Dim oldWidthControl As Elements.PageXbody.EnuXBodyWidthControl = theXBody.WidthControl
                                Dim oldHeightControl As Elements.PageXbody.EnuXBodyHeightControl = theXBody.HeightControl

                                ' Tags 1 and 2 pick the width mode and 1001 to 1003 pick the
                                ' height mode. For example, the item tagged 1003 sets
                                ' AutoRelative, after which UpdateSizePubl checks only
                                ' Height_AutoRel in the height group. Any other Tag changes
                                ' nothing.
                                Select Case CType(clickedItem.Tag, Integer)
                                    Case 1 : theXBody.WidthControl = Elements.PageXbody.EnuXBodyWidthControl.Normal
                                    Case 2 : theXBody.WidthControl = Elements.PageXbody.EnuXBodyWidthControl.FullWidth
                                    Case 1001 : theXBody.HeightControl = Elements.PageXbody.EnuXBodyHeightControl.Normal
                                    Case 1002 : theXBody.HeightControl = Elements.PageXbody.EnuXBodyHeightControl.AutoAdapt
                                    Case 1003 : theXBody.HeightControl = Elements.PageXbody.EnuXBodyHeightControl.AutoRelative
                                    Case Else
                                End Select

                                ' The page is flagged as changed only when a mode actually moved,
                                ' so re-applying the current mode leaves PageUpdated as it was.
                                If oldWidthControl <> theXBody.WidthControl Or oldHeightControl <> theXBody.HeightControl Then
                                    If CurrentFrmPageEdit IsNot Nothing Then
                                        CurrentFrmPageEdit.PageUpdated = True
                                    End If
                                End If
                                ' Refreshing here unchecks the other items of the group while the
                                ' block flag is set, so their CheckedChanged events are ignored.
                                UpdateSizePubl()
                                CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)

                            End If
                        Catch ex As Exception
                            ' An exception from the cast or the change is passed to OEBug.Capture
                            ' instead of escaping the event.
                            OEBug.Capture(ex, True, True, "")
                        End Try
                    End If
                End If
            End If
        End Sub

        Private Shared Function GetCurrXBody() As Elements.PageXbody
            ' Returns Nothing when there is no current page.
            Dim thePage As WebElement.Page = zenleTro.DB.DBTools.CurrPage
            Return thePage?.XBody
        End Function

    End Class

End Namespace
