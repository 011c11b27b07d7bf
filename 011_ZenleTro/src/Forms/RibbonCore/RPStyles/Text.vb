' Drives the text-related ribbon groups of the page editor. RPGText and RPGZonesStyles only pass
' BindEvents, Init and StartSelect calls on to their sub-controls, handing each one the main-form
' ribbon item it drives. ToolTip attaches a title, and for most items a second text, from
' resources to those ribbon items. RPGLink keeps shared state about the current selection. Each
' StartSelect call sets that state, and it decides whether the link group and its buttons show.
' Creating a link opens a dialog, stores the chosen Link on the element's localizable HTML and
' then runs the editor's CreateLink command through the JavaScript bridge.
Imports DevExpress.XtraBars.Ribbon
Imports zenleTro.Tools
Imports zenleTro.Tools.Frm
Imports zenleTro.WebElement
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.DataType.LocalizableHtml
Imports zenleTro.WebElement.LinksManager
Imports zenleTro.WebElement.Styles

Namespace Forms.RibbonCore.RPStyles

    ''' <summary>
    ''' Groups the text-formatting sub-controls so the main form can drive them with one call per
    ''' phase.
    ''' </summary>
    Public NotInheritable Class RPGText

#Region "[ Init et start]"

        ''' <summary>
        ''' Wires event handlers for each sub-control. GDDColor is not wired here even though
        ''' StartSelect refreshes it.
        ''' </summary>
        Friend Shared Sub BindEvents()
            GDDFont.BindEvents()
            GDDSpecialCharacter.BindEvents()
            PMFontSize.BindEvents()
            PMText.BindEvents()
            BBGElementText.BindEvents()
        End Sub

        Friend Shared Sub Init()
            GDDFont.Init()
            GDDSpecialCharacter.Init()
            PMFontSize.Init()
            BBGElementText.Init()
        End Sub

        ''' <summary>
        ''' Refreshes the sub-controls for a whole-element selection, giving each the ribbon item
        ''' (font name, size, colour) it reads and updates.
        ''' </summary>
        Friend Shared Sub StartSelect()
            BBGElementText.StartSelect()
            GDDFont.StartSelect(BaseForm.CurrentFrmMain.BBIElementTextFontName)
            PMFontSize.StartSelect(BaseForm.CurrentFrmMain.BBIElementTextFontSize)
            BBGElementText.StartSelect()
            GDDColor.StartSelect(BaseForm.CurrentFrmMain.BBIElementTextFontColor)
            PMText.StartSelect()
        End Sub

        ''' <summary>
        ''' Variant of StartSelect for inline text editing. The sub-controls get their text-edit
        ''' entry points so they can act on the editor's current text selection rather than the
        ''' whole element.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit()
            BBGElementText.StartSelectTextEdit()
            GDDFont.StartSelectTextEdit(BaseForm.CurrentFrmMain.BBIElementTextFontName)
            GDDColor.StartSelectTextEdit(BaseForm.CurrentFrmMain.BBIElementTextFontColor)
            PMFontSize.StartSelectTextEdit(BaseForm.CurrentFrmMain.BBIElementTextFontSize)


            PMText.StartSelectTextEdit()

        End Sub

#End Region


    End Class

    ''' <summary>
    ''' Same fan-out pattern as RPGText, for the zone-style and current-model controls.
    ''' </summary>
    Friend NotInheritable Class RPGZonesStyles

#Region "[ Init et start]"

        Friend Shared Sub BindEvents()
            PMStylesZones.BindEvents()
            PMCurrentModel.BindEvents()
        End Sub

        Friend Shared Sub Init()
            PMStylesZones.Init()
            PMCurrentModel.Init()
        End Sub

        Friend Shared Sub StartSelect()
            PMStylesZones.StartSelect()
            PMCurrentModel.StartSelect()
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Init attaches tooltips to the main-form ribbon items. The first ten calls pass Nothing as
    ''' the second text, so those items get only a title. The rest pass both a title and a second
    ''' resource text.
    ''' </summary>
    Friend NotInheritable Class ToolTip

#Region "Text"

        Friend Shared Sub Init()

            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextFontBold, My.Resources.Text.CoreToolTip._031, Nothing)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextFontItalic, My.Resources.Text.CoreToolTip._033, Nothing)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextFontUnderline, My.Resources.Text.CoreToolTip._035, Nothing)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextJustify, My.Resources.Text.CoreToolTip._037, Nothing)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextAlignLeft, My.Resources.Text.CoreToolTip._039, Nothing)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextAlignCenter, My.Resources.Text.CoreToolTip._041, Nothing)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextAlignRight, My.Resources.Text.CoreToolTip._043, Nothing)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextFontColor, My.Resources.Text.CoreToolTip._045, Nothing)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextFontName, My.Resources.Text.CoreToolTip._047, Nothing)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextFontSize, My.Resources.Text.CoreToolTip._049, Nothing)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextRemoveFormat, My.Resources.Text.CoreToolTip._153, My.Resources.Text.CoreToolTip._154)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextOutdent, My.Resources.Text.CoreToolTip._156, My.Resources.Text.CoreToolTip._157)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextIndent, My.Resources.Text.CoreToolTip._158, My.Resources.Text.CoreToolTip._159)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextOrderedList, My.Resources.Text.CoreToolTip._160, My.Resources.Text.CoreToolTip._161)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementTextUnorderedList, My.Resources.Text.CoreToolTip._162, My.Resources.Text.CoreToolTip._163)
            CreateToolTip(BaseForm.CurrentFrmMain.PMTextBBILinkStyles, My.Resources.Text.CoreToolTip._164, My.Resources.Text.CoreToolTip._165)
            CreateToolTip(BaseForm.CurrentFrmMain.PMTextBBICreateLink, My.Resources.Text.CoreToolTip._109, My.Resources.Text.CoreToolTip._110)
            CreateToolTip(BaseForm.CurrentFrmMain.PMTextBBIUnlink, My.Resources.Text.CoreToolTip._111, My.Resources.Text.CoreToolTip._112)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementAdvencedOpen, My.Resources.Text.CoreToolTip._051, My.Resources.Text.CoreToolTip._052)
            CreateToolTip(BaseForm.CurrentFrmMain.BSIElementAdvencedTools, My.Resources.Text.CoreToolTip._055, My.Resources.Text.CoreToolTip._056)
            CreateToolTip(BaseForm.CurrentFrmMain.BSIElementModel, My.Resources.Text.CoreToolTip._166, My.Resources.Text.CoreToolTip._167)

            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementZonesStyles, My.Resources.Text.CoreToolTip._075, My.Resources.Text.CoreToolTip._076)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementZonesStylesState, My.Resources.Text.CoreToolTip._105, My.Resources.Text.CoreToolTip._106)

            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementBorderColor, My.Resources.Text.CoreToolTip._057, My.Resources.Text.CoreToolTip._058)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementBorderSize, My.Resources.Text.CoreToolTip._059, My.Resources.Text.CoreToolTip._060)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementBorderStyle, My.Resources.Text.CoreToolTip._061, My.Resources.Text.CoreToolTip._062)

            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementBackgroundImage, My.Resources.Text.CoreToolTip._063, My.Resources.Text.CoreToolTip._064)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementBackgroundColor, My.Resources.Text.CoreToolTip._065, My.Resources.Text.CoreToolTip._066)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementBackgroundRepeat, My.Resources.Text.CoreToolTip._067, My.Resources.Text.CoreToolTip._068)


            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementSpacingMargin, My.Resources.Text.CoreToolTip._069, My.Resources.Text.CoreToolTip._070)
            CreateToolTip(BaseForm.CurrentFrmMain.BBIElementSpacingPadding, My.Resources.Text.CoreToolTip._071, My.Resources.Text.CoreToolTip._072)


        End Sub

#End Region

    End Class


    ''' <summary>
    ''' Manages the link ribbon group. It shows the group only when the selection can hold links,
    ''' and it creates or removes links in the inline editor.
    ''' </summary>
    Friend NotInheritable Class RPGLink


        ''' <summary>
        ''' Captured from the current selection by both StartSelect methods and read by
        ''' ActivateLinkStyles.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState
        ''' <summary>
        ''' These shared initializers run the first time any RPGLink member is used.
        ''' BaseForm.CurrentFrmMain must already be set by then, and the cached item references stay
        ''' fixed afterwards.
        ''' </summary>
        Private Shared myRibbonPageGroup As RibbonPageGroup = BaseForm.CurrentFrmMain.RPGElementLink
        Private Shared myPMTextBBICreateLink As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.PMTextBBICreateLink
        Private Shared myPMTextBBIUnlink As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.PMTextBBIUnlink
        Private Shared myPMTextBBILinkStyles As DevExpress.XtraBars.BarButtonItem = BaseForm.CurrentFrmMain.PMTextBBILinkStyles

        ''' <summary>
        ''' AddHandler adds another handler on every call, so calling this more than once would make
        ''' each click run its handler several times.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler myPMTextBBILinkStyles.ItemClick, AddressOf PMTextBBILinkStyles_ItemClick
            AddHandler myPMTextBBICreateLink.ItemClick, AddressOf PMTextBBICreateLink_ItemClick
            AddHandler myPMTextBBIUnlink.ItemClick, AddressOf PMTextBBIUnlink_ItemClick
        End Sub

        Friend Shared Sub Init()

        End Sub


        ''' <summary>
        ''' For a whole-element selection, the group is hidden entirely when any selected element's
        ''' zone is not link-capable.
        ''' </summary>
        Friend Shared Sub StartSelect()
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState
            If ActivateLinkStyles() Then
                myRibbonPageGroup.Visible = True
            Else
                myRibbonPageGroup.Visible = False
                Exit Sub
            End If
            ' Create and unlink work on a text range inside the editor, so they stay hidden until
            ' StartSelectTextEdit shows them.
            myPMTextBBIUnlink.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            myPMTextBBICreateLink.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        End Sub

        ''' <summary>
        ''' In text-edit mode the result of ActivateLinkStyles is not used. It only affects the
        ''' link-styles button, while create and unlink are always shown and the group's visibility
        ''' is left as it was.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit()
            _ZoneName = BaseForm.CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = BaseForm.CurrentFrmPageEdit.Selected.StyleState

            ActivateLinkStyles()
            myPMTextBBIUnlink.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            myPMTextBBICreateLink.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End Sub

        ''' <summary>
        ''' Returns True only when every selected element passes, either because the zone is
        ''' "BaseDiv" or because that element's zone config has IsLink set. At the first failing
        ''' element it hides the link-styles button and returns False. For example, with three
        ''' elements where the second fails, the third is never checked. With no elements the loop
        ''' never runs, isLink stays False, and the button's visibility is left unchanged.
        ''' </summary>
        Private Shared Function ActivateLinkStyles() As Boolean
            Dim isLink As Boolean
            For Each element In BaseForm.CurrentFrmPageEdit.Selected.Elements
                ' Or, not OrElse, so GetZone(_ZoneName) is evaluated for every element even when
                ' the zone name is "BaseDiv".
                If _ZoneName.Equals("BaseDiv") Or element.StylesSkin.GetZone(_ZoneName).Config.IsLink Then
                    isLink = True
                Else
                    myPMTextBBILinkStyles.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                    Return False
                End If
            Next
            If isLink Then
                myPMTextBBILinkStyles.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If
            Return isLink
        End Function

        ''' <summary>
        ''' Looks up the Link whose id appears in the editor's HTML, and returns Nothing whenever no
        ''' link can be matched. Any exception during the lookup is swallowed and also yields
        ''' Nothing.
        ''' </summary>
        Private Shared Function GetSelectedLink(ByVal localizableHtml As LocalizableHtml) As Link
            Try

                Dim text = ""
                If BaseForm.CurrentFrmPageEdit.Selected.TextEdit IsNot Nothing AndAlso Not String.IsNullOrEmpty(
                    BaseForm.CurrentFrmPageEdit.Selected.TextEdit.Html) Then
                    text = BaseForm.CurrentFrmPageEdit.Selected.TextEdit.Html
                    ' If the editor's HTML already contains an anchor it is parsed directly.
                    ' Otherwise the JavaScript side is asked for the selected HTML, and that
                    ' result replaces it.
                    If Not text.Contains("<a ") Then
                        text = CStr(BaseForm.CurrentFrmPageEdit.ToJS.ExecGetJs("WEEdFromVB.GetSelectedHtmlWrapLink()", 200))
                    End If
                    If Not String.IsNullOrEmpty(text) Then
                        ' Exactly one oelink anchor must be present: two anchors give three parts
                        ' and fall through to Nothing. For text such as x<a
                        ' href="oelink:abc|rest">, splits(1) begins "abc|rest" and the id is
                        ' "abc". At least one "|" must follow the id, or splitId has a single part
                        ' and no lookup is done.
                        Dim splits = text.Split(New String() {"<a href=""oelink:"}, StringSplitOptions.None)
                        If splits.Length = 2 Then
                            Dim splitId = splits(1).Split("|"c)
                            If splitId.Length > 1 Then

                                Dim linkid = splitId(0)
                                If localizableHtml.Links.ContainsKey(linkid) Then
                                    Return localizableHtml.Links(linkid)
                                End If

                            End If
                        End If
                    End If

                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Acts only when exactly one element is selected, and works on the localizable HTML of the
        ''' selected property.
        ''' </summary>
        Private Shared Sub PMTextBBICreateLink_ItemClick(ByVal sender As Object,
                                                         ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If BaseForm.CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
                Dim propertyName = BaseForm.CurrentFrmPageEdit.Selected.PropertyName
                Dim element = BaseForm.CurrentFrmPageEdit.Selected.Elements(0)
                Dim localizableHtml = element.Properties(propertyName)
                If localizableHtml IsNot Nothing Then
                    Dim currentSelectLink = GetSelectedLink(localizableHtml)

                    ' Stays Nothing for a new link, which keeps isChangePath False so no snapshots
                    ' are taken.
                    Dim currentpath As Dictionary(Of String, String) = Nothing
                    If currentSelectLink Is Nothing Then
                        currentSelectLink = New Link
                    Else
                        currentpath = currentSelectLink.GetListSitePath
                    End If
                    ' The dialog edits a clone, so cancelling leaves the existing Link object
                    ' unchanged.
                    Dim frm = New WebElement.Editors.Form.FrmSelectLink("DEFAULT", Serialization.Clone(Of Link)(currentSelectLink))

                    If frm.ShowDialog() = DialogResult.Yes Then
                        If frm.SelectedLink IsNot Nothing Then

                            Dim isChangePath As Boolean = False
                            Dim checkpath = frm.SelectedLink.GetListSitePath

                            ' A change is detected when any key of the old path is missing from
                            ' the new one or has a different value. For example, {a:1} to {a:2}
                            ' counts as a change, but {a:1} to {a:1, b:2} does not, because keys
                            ' that appear only in the new path are not checked.
                            If currentpath IsNot Nothing AndAlso checkpath IsNot Nothing AndAlso frm.SelectedLink IsNot Nothing Then
                                For Each kvp In currentpath
                                    Dim value As String = Nothing
                                    If Not checkpath.TryGetValue(kvp.Key, value) OrElse Not String.Equals(value, kvp.Value) Then
                                        isChangePath = True
                                        Exit For
                                    End If
                                Next
                            End If
                            ' The Before snapshot must come before AddLink and the After
                            ' snapshot after it, so that both states around the change are
                            ' recorded.
                            If isChangePath Then
                                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(Enu.EnuSnapShootType.Before)
                            End If
                            localizableHtml.AddLink(frm.SelectedLink)
                            If isChangePath Then
                                BaseForm.CurrentFrmPageEdit.AddPageSnapShootPage(Enu.EnuSnapShootType.After)
                            End If

                            ' Runs on every confirmed selection, whether or not snapshots were
                            ' taken. The link target is built from the link id, the element id and
                            ' the selected property name.
                            BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("CreateLink", False,
                                                                         CreateOelink(frm.SelectedLink.ID, element.ID,
                                                                                      BaseForm.CurrentFrmPageEdit.Selected.PropertyName), True)
                        End If

                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Removal is handled entirely by the editor command, and nothing is removed from the
        ''' element's stored links here.
        ''' </summary>
        Private Shared Sub PMTextBBIUnlink_ItemClick(ByVal sender As Object,
                                                     ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("Unlink", False, Nothing, True)
        End Sub

        ''' <summary>
        ''' Opens the link-styles dialog for the selected elements and zone. The live style update
        ''' runs after the dialog closes, whatever the dialog result.
        ''' </summary>
        Private Shared Sub PMTextBBILinkStyles_ItemClick(ByVal sender As Object,
                                                         ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            Dim frm As New WebElement.Editors.Form.FrmPageFontLinks(BaseForm.CurrentFrmPageEdit.Selected.Elements,
                                                                    BaseForm.CurrentFrmPageEdit.Selected.ZoneName)
            frm.ShowDialog()

            BaseForm.CurrentFrmPageEdit.LiveUpdateStylesLinksSelected()
        End Sub

    End Class

End Namespace
