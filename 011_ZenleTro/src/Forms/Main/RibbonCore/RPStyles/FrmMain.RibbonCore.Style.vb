' Drives the text and link groups of the styles ribbon. RPGText forwards each lifecycle call to
' the font, size, color, special-character and text-button helpers, with StartSelect used for a
' plain element selection and StartSelectTextEdit used while the HTML editor is in text edit mode.
' RPGLink copies the selection's zone name and style state into shared fields, then shows or hides
' the link group and its buttons depending on whether the zone of every selected element is a
' link. Its click handlers create a link from the anchor under the editor selection, remove a
' link, or open the link-styles dialog, sending commands to the page script through
' CurrentFrmPageEdit.ToJS.
Namespace Forms.Main.RibbonCore.RPStyles
    Public NotInheritable Class RPGText
        ''' <summary>
        ''' Special characters are initialised and bound here, but neither StartSelect path touches
        ''' them.
        ''' </summary>
        Friend Shared Sub Init()
            GDDFont.Init()
            GDDSpecialCharacter.Init()
            PMFontSize.Init()
            BBGElementText.Init()
        End Sub
        ''' <summary>
        ''' Each helper receives the ribbon item it drives, for example the font gallery gets
        ''' BBIElementTextFontName.
        ''' </summary>
        Friend Shared Sub StartSelect()
            BBGElementText.StartSelect()
            GDDFont.StartSelect(CurrentFrmMain.BBIElementTextFontName)
            PMFontSize.StartSelect(CurrentFrmMain.BBIElementTextFontSize)
            BBGElementText.StartSelect()
            GDDColor.StartSelect(CurrentFrmMain.BBIElementTextFontColor)
            PMText.StartSelect()
        End Sub
        ''' <summary>
        ''' Uses the text-edit variant of each helper and omits BBGElementText's plain StartSelect.
        ''' </summary>
        Friend Shared Sub StartSelectTextEdit()
            BBGElementText.StartSelectTextEdit()
            GDDFont.StartSelectTextEdit(CurrentFrmMain.BBIElementTextFontName)
            GDDColor.StartSelectTextEdit(CurrentFrmMain.BBIElementTextFontColor)
            PMFontSize.StartSelectTextEdit(CurrentFrmMain.BBIElementTextFontSize)
            PMText.StartSelectTextEdit()
        End Sub
        Friend Shared Sub BindEvents()
            GDDFont.BindEvents()
            GDDSpecialCharacter.BindEvents()
            PMFontSize.BindEvents()
            PMText.BindEvents()
            BBGElementText.BindEvents()
        End Sub
    End Class

    Friend NotInheritable Class RPGLink
        ''' <summary>
        ''' _ZoneName is read by ActivateLinkStyles, so both StartSelect methods set it before
        ''' calling that function.
        ''' </summary>
        Shared _ZoneName As String
        Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState
        ''' <summary>
        ''' These Shared initialisers run when the class is first used, so CurrentFrmMain must
        ''' already hold the ribbon items by then, and later changes to it are not seen.
        ''' </summary>
        Shared _RPGElementLink As DevExpress.XtraBars.Ribbon.RibbonPageGroup = CurrentFrmMain.RPGElementLink
        Shared _PMTextBBICreateLink As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.PMTextBBICreateLink
        Shared _PMTextBBIUnlink As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.PMTextBBIUnlink
        Shared _PMTextBBILinkStyles As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.PMTextBBILinkStyles

        Friend Shared Sub BindEvents()
            AddHandler _PMTextBBILinkStyles.ItemClick, AddressOf PMTextBBILinkStyles_ItemClick
            AddHandler _PMTextBBICreateLink.ItemClick, AddressOf PMTextBBICreateLink_ItemClick
            AddHandler _PMTextBBIUnlink.ItemClick, AddressOf PMTextBBIUnlink_ItemClick
        End Sub
        Friend Shared Sub Init()
        End Sub
        Friend Shared Sub StartSelect()
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState


            ' If the zone does not allow links, the whole group is hidden and the button updates
            ' below are skipped.
            If ActivateLinkStyles() = True Then
                _RPGElementLink.Visible = True
            Else
                _RPGElementLink.Visible = False
                Exit Sub
            End If


            ' Outside text edit only the link-styles button can remain visible.
            _PMTextBBIUnlink.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            _PMTextBBICreateLink.Visibility = DevExpress.XtraBars.BarItemVisibility.Never

        End Sub
        Friend Shared Sub StartSelectTextEdit()
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState

            ' The result is ignored here, so group visibility is left as it was, and create and
            ' unlink are always shown even when link styles is hidden.
            ActivateLinkStyles()

            _PMTextBBIUnlink.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            _PMTextBBICreateLink.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
        End Sub

        ''' <summary>
        ''' Returns True only when there is at least one selected element and each one passes; a
        ''' "BaseDiv" zone passes without checking the element config. The first failing element
        ''' hides the link-styles button and returns False, for example with three elements where
        ''' the second is not a link, the loop stops after two. An empty selection returns False
        ''' without touching the button.
        ''' </summary>
        Private Shared Function ActivateLinkStyles() As Boolean
            Dim EnableLink As Boolean
            For Each oElement In CurrentFrmPageEdit.Selected.Elements
                ' Or is not short-circuiting, so GetZone(_ZoneName) is evaluated even when the
                ' zone is "BaseDiv".
                If _ZoneName.Equals("BaseDiv") Or oElement.StylesSkin.GetZone(_ZoneName).Config.IsLink Then
                    EnableLink = True
                Else
                    _PMTextBBILinkStyles.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
                    Return False
                End If
            Next
            If EnableLink Then
                _PMTextBBILinkStyles.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End If

            Return EnableLink

        End Function
        ''' <summary>
        ''' Looks up the Link whose ID appears in the anchor under the editor selection, or returns
        ''' Nothing when there is no text editor, no HTML, no match, or when any exception occurs.
        ''' </summary>
        Private Shared Function GetSelectedLink(ByVal localizableHtml As WebElement.DataType.LocalizableHtml) As zenleTro.WebElement.LinksManager.Link
            Try
                'Si le  htmleditor  est en mode Edit
                Dim html As String = ""
                If CurrentFrmPageEdit.Selected.TextEdit IsNot Nothing AndAlso Not String.IsNullOrEmpty(CurrentFrmPageEdit.Selected.TextEdit.Html) Then
                    html = CurrentFrmPageEdit.Selected.TextEdit.Html

                    ' When the editor HTML has no anchor, the page script is asked for the
                    ' selected HTML wrapped with its enclosing link, passing 200 to ExecGetJs.
                    If Not html.Contains("<a ") Then
                        html = CStr(CurrentFrmPageEdit.ToJS.ExecGetJs("WEEdFromVB.GetSelectedHtmlWrapLink()", 200))
                    End If

                    If Not String.IsNullOrEmpty(html) Then
                        'Si l'élemnt selectionné contient 
                        Dim splitHtml() As String = html.Split(New String() {"<a href=""oelink:"}, StringSplitOptions.None)
                        Dim dataLink() As String
                        Dim idLink As String

                        ' Exactly one oelink anchor is required, so two anchors give three pieces
                        ' and no link. For example, 'x<a href="oelink:L1|rest' splits into "x" and
                        ' "L1|rest"; the '|' split then yields ID "L1", which is returned only if
                        ' Links holds that key.
                        If splitHtml.Length = 2 Then
                            dataLink = splitHtml(1).Split("|"c)
                            If dataLink.Length > 1 Then
                                idLink = dataLink(0)
                                If localizableHtml.Links.ContainsKey(idLink) Then
                                    Return localizableHtml.Links(idLink)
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
        ''' Works only with exactly one selected element, whose LocalizableHtml is read through the
        ''' element indexer with the selected property name. A link found under the selection
        ''' pre-fills the dialog; otherwise a new empty Link is used.
        ''' </summary>
        Private Shared Sub PMTextBBICreateLink_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            If CurrentFrmPageEdit.Selected.Elements.Count <> 1 Then Exit Sub
            Dim propertyName As String = CurrentFrmPageEdit.Selected.PropertyName
            Dim element = CurrentFrmPageEdit.Selected.Elements(0)
            Dim localizableHtml As WebElement.DataType.LocalizableHtml = element(propertyName)
            If localizableHtml Is Nothing Then Exit Sub
            Dim seleck = GetSelectedLink(localizableHtml)
            Dim dictSearchItems As Dictionary(Of String, String) = Nothing
            If seleck Is Nothing Then
                seleck = New WebElement.LinksManager.Link()
            Else
                dictSearchItems = seleck.GetListSitePath
            End If
            Dim frm As New WebElement.Editors.Form.FrmSelectLink("DEFAULT", seleck)

            If frm.ShowDialog = Windows.Forms.DialogResult.Yes AndAlso frm.SelectedLink IsNot Nothing Then
                Dim noRefrshPage = False
                Dim newDictSearchItems = frm.SelectedLink.GetListSitePath()
                ' noRefrshPage becomes True only when an existing link was edited and one of its
                ' old site-path entries is missing or changed in the new link. For example, old
                ' {"p":"/a"} and new {"p":"/b"} gives True, while new entries alongside unchanged
                ' old ones give False.
                If dictSearchItems IsNot Nothing AndAlso Not newDictSearchItems Is Nothing Then
                    If frm.SelectedLink IsNot Nothing Then
                        For Each oldSearchItem In dictSearchItems
                            Dim candidate As String = Nothing
                            If Not newDictSearchItems.TryGetValue(oldSearchItem.Key, candidate) OrElse Not String.Equals(candidate, oldSearchItem.Value) Then
                                noRefrshPage = True
                                Exit For
                            End If
                        Next
                    End If
                End If
                ' The Before and After snapshots bracket AddLink only in that case.
                If noRefrshPage Then CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.Before)
                localizableHtml.AddLink(frm.SelectedLink)
                If noRefrshPage Then CurrentFrmPageEdit.AddPageSnapShootPage(Tools.Enu.EnuSnapShootType.After)
                ' The href value passed to the script is built by LocalizableHtml.CreateOelink
                ' from the link ID, the element ID and the property name.
                CurrentFrmPageEdit.ToJS.ExecCommand("CreateLink", False, WebElement.DataType.LocalizableHtml.CreateOelink(frm.SelectedLink.ID, element.ID, CurrentFrmPageEdit.Selected.PropertyName), True)
            End If
        End Sub

        Private Shared Sub PMTextBBIUnlink_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' Sends the Unlink command to the page script with no value argument.
            CurrentFrmPageEdit.ToJS.ExecCommand("Unlink", False, Nothing, True)
        End Sub

        Private Shared Sub PMTextBBILinkStyles_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            Dim frm As New WebElement.Editors.Form.FrmPageFontLinks(CurrentFrmPageEdit.Selected.Elements, CurrentFrmPageEdit.Selected.ZoneName)
            frm.ShowDialog()
            ' Runs after the dialog closes, whatever its result, so link styles on the page are
            ' refreshed every time.
            CurrentFrmPageEdit.LiveUpdateStylesLinksSelected()
        End Sub
    End Class
End Namespace
