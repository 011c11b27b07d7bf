''' <summary>
''' Hosts a code editor for one element's source and builds toolbar menus that insert template tags
''' into that source. LoadData hands over the element data, Load creates the editor from that data's
''' source and collapse state, and ApplyChange copies the edited text back. Each time the control
''' becomes visible at runtime, the property, style-zone and resource menus are rebuilt from the
''' same data. Every menu item keeps in its Tag what its click handler needs to compose the inserted
''' text, and editor events are either relayed to the parent or written onto the data.
''' </summary>
Public Class CtlElementCode

    ''' <summary>
    ''' Element data used by editor creation, ApplyChange, the collapse handler and every menu
    ''' builder; only LoadData assigns it.
    ''' </summary>
    Private _GData As ElementGeneric.GData

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses at the bottom attach as soon as Load assigns the
    ''' editor.
    ''' </summary>
    Private WithEvents _CodeEditBase As zenleTro.CtlCodeEditBase

    ''' <summary>
    ''' Both events pass Me, so a parent listening to several such controls can tell which one
    ''' raised it.
    ''' </summary>
    Friend Event IsChanged(e As Control)
    Friend Event UserSave(e As Control)

    Private Sub CtlRender_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The editor is only created if LoadData ran before Load. Until the tab is first shown
        ' _CodeEditBase stays Nothing, and ApplyChange and RefreshCode leave the data as it is.
        If _GData IsNot Nothing Then
            _CodeEditBase = New zenleTro.CtlCodeEditBase
            _CodeEditBase.Dock = DockStyle.Fill
            Me.Controls.Add(_CodeEditBase)
            _CodeEditBase.BringToFront()

            ' The collapse state passed here is the value that EdMemoCollapseChanged keeps writing
            ' back to _GData, so a recreated editor restores the last folding.
            _CodeEditBase.CreateEditor(_GData.GetSourceCode, zenleTro.WebElement.Common.EnuScriptType.XML, _GData.SourceCodeCollapse, False, Nothing)
        End If

    End Sub

    Friend Sub LoadData(data As ElementGeneric.GData)
        ' Only the reference is stored; menus read it again the next time the control becomes
        ' visible.
        _GData = data
        ' If the editor already exists, it is refreshed in place with the new source and collapse
        ' state instead of being rebuilt.
        If _CodeEditBase IsNot Nothing Then _CodeEditBase.UpdateSourceCode(_GData.GetSourceCode, _GData.SourceCodeCollapse)
    End Sub

    Friend Sub ApplyChange()
        If _CodeEditBase Is Nothing Then Return
        ' The editor applies its pending edit first, so SourceCode is current before it is copied
        ' into the data.
        _CodeEditBase.ApplyChange()
        _GData.SetSourceCode(_CodeEditBase.SourceCode)
        ' The flag is cleared only after the text is stored, so the editor reads as unchanged
        ' exactly when the data matches it.
        _CodeEditBase.IsChanged = False
    End Sub

    Friend Sub RefreshCode()
        If _CodeEditBase Is Nothing Then Return
        _CodeEditBase.RefreshEditor(True)
    End Sub

    Friend Sub ShowError(message As String, line As Integer)
        _CodeEditBase.CmdShowError(message, line)
    End Sub

    Private Sub CtlElementCode_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Menus are cleared and rebuilt on every show, so properties, zones or resources added to
        ' _GData while the control was hidden appear in them.
        If Common.IsRuntime And Me.Visible = True Then
            LoadProperty()
            LoadStylesZone()
            LoadResXText()
            LoadResXImages()
            LoadResXFiles()
        End If
    End Sub

    '-- system of code assistance --

    'Lol, super function for factoring
    Private Function CreateChildObjectButton(prpty As ElementGeneric.GProperty, clickAction As [Delegate]) As List(Of ToolStripMenuItem)

        Dim output As New List(Of ToolStripMenuItem)

        ' One item is produced per child property of the list property, in the order the format
        ' returns them.
        For Each chilp As ElementGeneric.GPropertyObject In prpty.Format.GetChildObjectProperty

            'Excluded for the moment
            If chilp.Format.Type IsNot GetType(List(Of Object)) Then
                Dim newbtn1 As New ToolStripMenuItem
                newbtn1.Text = chilp.Name
                ' The pair is read back by the click handlers as index 0 for the list property and
                ' index 1 for the child.
                newbtn1.Tag = New Object() {prpty, chilp}
                AddHandler newbtn1.Click, clickAction
                output.Add(newbtn1)
            End If
        Next

        Return output

    End Function

    '--

    Private Sub AddBtnNone(button As ToolStripMenuItem)

        ' The disabled placeholder stops an empty drop-down from opening with no items.
        Dim btn As New ToolStripMenuItem
        btn.Text = My.Resources.Other._0012
        btn.Enabled = False
        button.DropDownItems.Add(btn)

    End Sub

    Private Sub LoadStylesZone()

        ' Clearing first keeps repeated shows from piling up duplicate items.
        BtnAddStylesZone.DropDownItems.Clear()

        If _GData.StylesZones.Count > 0 Then

            For Each zone In _GData.StylesZones

                Dim btn As New ToolStripMenuItem
                btn.Text = zone.Name
                ' The whole zone object is stored, and BtnZone_Click reads its Name.
                btn.Tag = zone
                BtnAddStylesZone.DropDownItems.Add(btn)

                AddHandler btn.Click, AddressOf BtnZone_Click

            Next

        Else
            AddBtnNone(BtnAddStylesZone)
        End If

    End Sub

    Private Sub LoadResXText()

        BtnAddResXText.DropDownItems.Clear()

        If _GData.ResXListTextUser.Count > 0 Then
            For Each resx In _GData.ResXListTextUser
                Dim btn As New ToolStripMenuItem
                btn.Text = resx.Key
                ' Only the resource key is kept, and it is written verbatim into the inserted
                ' resource tag.
                btn.Tag = resx.Key
                BtnAddResXText.DropDownItems.Add(btn)

                AddHandler btn.Click, AddressOf BtnResXText_Click
            Next
        Else
            AddBtnNone(BtnAddResXText)
        End If

    End Sub

    Private Sub LoadResXImages()

        BtnAddResXImages.DropDownItems.Clear()

        If _GData.ResXListFileImage.Count > 0 Then
            For Each resx In _GData.ResXListFileImage
                Dim btn As New ToolStripMenuItem
                btn.Text = resx.Key
                btn.Tag = resx.Key
                BtnAddResXImages.DropDownItems.Add(btn)

                AddHandler btn.Click, AddressOf BtnResXImg_Click
            Next
        Else
            AddBtnNone(BtnAddResXImages)
        End If

    End Sub

    Private Sub LoadResXFiles()

        BtnAddResXFiles.DropDownItems.Clear()

        If _GData.ResXListFileOther.Count > 0 Then
            For Each resx In _GData.ResXListFileOther
                Dim btn As New ToolStripMenuItem
                btn.Text = resx.Key
                btn.Tag = resx.Key
                BtnAddResXFiles.DropDownItems.Add(btn)

                AddHandler btn.Click, AddressOf BtnResXFile_Click
            Next
        Else
            AddBtnNone(BtnAddResXFiles)
        End If

    End Sub

    Private Sub LoadProperty()

        BtnProperties.DropDownItems.Clear()

        For Each prpty As ElementGeneric.GProperty In _GData.GenericProperties

            Dim newbtn As New ToolStripMenuItem
            ' For example, a property named Title whose format is named Text is shown as "Title
            ' (Text)".
            newbtn.Text = prpty.Name & " (" & prpty.Format.Name & ")"
            BtnProperties.DropDownItems.Add(newbtn)

            'a list of object
            If prpty.Format.Type Is GetType(List(Of Object)) Then

                ' A list with no child object properties keeps a top item with no sub-menu.
                If prpty.Format.GetChildObjectProperty.Count > 0 Then

                    'Write
                    Dim btnWrite As New ToolStripMenuItem
                    btnWrite.Text = My.Resources.Other._0013
                    btnWrite.Tag = prpty
                    newbtn.DropDownItems.Add(btnWrite)
                    ' The same child list is built twice, once per action, because a
                    ' ToolStripMenuItem can belong to only one drop-down.
                    btnWrite.DropDownItems.AddRange(CreateChildObjectButton(prpty, New EventHandler(AddressOf btnListOfObjectWrite_Click)).ToArray)

                    'Condition
                    Dim btnCond As New ToolStripMenuItem
                    btnCond.Text = My.Resources.Other._0014
                    btnCond.Tag = prpty
                    newbtn.DropDownItems.Add(btnCond)
                    btnCond.DropDownItems.AddRange(CreateChildObjectButton(prpty, New EventHandler(AddressOf btnListOfObjectCond_Click)).ToArray)


                End If

            Else

                Dim btnWrite As New ToolStripMenuItem
                btnWrite.Text = My.Resources.Other._0015
                btnWrite.Tag = prpty
                newbtn.DropDownItems.Add(btnWrite)
                AddHandler btnWrite.Click, AddressOf btnValueWrite_Click

                Dim btnCond As New ToolStripMenuItem
                btnCond.Text = My.Resources.Other._0016
                btnCond.Tag = prpty
                newbtn.DropDownItems.Add(btnCond)
                AddHandler btnCond.Click, AddressOf btnValueCond_Click

                ' Only LocalizableHtml properties get the extra editor entries, which insert
                ' htmledit tags instead of write or equal tags.
                If prpty.Format.Type Is GetType(zenleTro.WebElement.DataType.LocalizableHtml) Then

                    Dim btnEditeur As New ToolStripMenuItem
                    btnEditeur.Text = My.Resources.Other._0017
                    btnEditeur.Tag = prpty
                    newbtn.DropDownItems.Add(btnEditeur)
                    AddHandler btnEditeur.Click, AddressOf btnEdText_Click

                    'Logic with links
                    Dim btnEditeurLink As New ToolStripMenuItem
                    btnEditeurLink.Text = My.Resources.Other._0018
                    btnEditeurLink.Tag = prpty
                    newbtn.DropDownItems.Add(btnEditeurLink)

                    ' Every property whose type is exactly Link is offered as a link target,
                    ' including properties listed before or after this one.
                    For Each prptyWithLink In _GData.GenericProperties
                        If prptyWithLink.Format.Type Is GetType(zenleTro.WebElement.LinksManager.Link) Then
                            Dim btnEditeurLinkChoose As New ToolStripMenuItem
                            btnEditeurLinkChoose.Text = My.Resources.Other._0019 & " " & prptyWithLink.Name
                            btnEditeurLinkChoose.Tag = New Object() {prpty, prptyWithLink}
                            btnEditeurLink.DropDownItems.Add(btnEditeurLinkChoose)
                            AddHandler btnEditeurLinkChoose.Click, AddressOf btnEdTextLink_Click
                        End If
                    Next

                    ' With no Link properties the item has no sub-menu, so clicking it shows the
                    ' message box; removing before adding keeps at most one handler attached.
                    If btnEditeurLink.DropDownItems.Count = 0 Then
                        RemoveHandler btnEditeurLink.Click, AddressOf btnEdLink_Click
                        AddHandler btnEditeurLink.Click, AddressOf btnEdLink_Click
                    Else
                        RemoveHandler btnEditeurLink.Click, AddressOf btnEdLink_Click
                    End If

                End If

            End If

        Next

        ' The placeholder is added after the loop, so it appears only when there are no properties
        ' at all.
        If _GData.GenericProperties.Count < 1 Then
            Dim btn As New ToolStripMenuItem
            btn.Text = My.Resources.Other._0012
            btn.Enabled = False
            BtnProperties.DropDownItems.Add(btn)
        End If

    End Sub

    Private Sub btnEdLink_Click(sender As Object, e As EventArgs)
        MsgBox(String.Format(My.Resources.MsgBox._0003, vbNewLine), MsgBoxStyle.Exclamation)
    End Sub

    Private Sub btnEdTextLink_Click(sender As Object, e As EventArgs)

        ' The Tag is the two-item array built in LoadProperty: index 0 is the LocalizableHtml
        ' property and index 1 is the Link property.
        Dim prpty As Object() = CType(sender, ToolStripMenuItem).Tag
        Dim prptyContainer As ElementGeneric.GProperty = prpty(0)
        Dim prptyLink As ElementGeneric.GProperty = prpty(1)

        ' For container Body and link Target this writes <oe:property:htmledit name="Body"
        ' linkname="Target" multiline="false" />.
        _CodeEditBase.CmdWriteCode("<oe:property:htmledit name=""" & prptyContainer.Name & """ linkname=""" & prptyLink.Name & """ multiline=""false"" />")

    End Sub

    Private Sub btnEdText_Click(sender As Object, e As EventArgs)

        Dim prpty As ElementGeneric.GProperty = CType(sender, ToolStripMenuItem).Tag
        _CodeEditBase.CmdWriteCode("<oe:property:htmledit name=""" & prpty.Name & """ multiline=""false"" />")

    End Sub

    '8. Boucle
    Private Sub btnListOfObjectWrite_Click(sender As Object, e As EventArgs)

        Dim prpty As Object() = CType(sender, ToolStripMenuItem).Tag
        Dim prptyList As ElementGeneric.GProperty = prpty(0)
        Dim prptyObject As ElementGeneric.GPropertyObject = prpty(1)

        ' Visual Basic strings have no escape sequences, so "\n" and "\t" reach CmdWriteCode as
        ' literal backslash pairs.
        _CodeEditBase.CmdWriteCode("<oe:property:loop name=""" & prptyList.Name & """>" & "\n\t" &
                       "<oe:property:write name=""" & prptyObject.Name & """ />" & "\n" &
                   "</oe:property:loop>")

    End Sub
    Private Sub btnListOfObjectCond_Click(sender As Object, e As EventArgs)

        Dim prpty As Object() = CType(sender, ToolStripMenuItem).Tag
        Dim prptyList As ElementGeneric.GProperty = prpty(0)
        Dim prptyObject As ElementGeneric.GPropertyObject = prpty(1)

        ' The equal block sits inside the loop, with the child property as the tested name and
        ' resource texts filling the value and both branches.
        _CodeEditBase.CmdWriteCode("<oe:property:loop name=""" & prptyList.Name & """>" & "\n" &
                           "\t<oe:property:equal name=""" & prptyObject.Name & """ value=""" & My.Resources.Other._0020 & """>" & "\n\t\t" & My.Resources.Other._0021 & "\n\t" &
                           "<oe:else />" & "\n\t\t" & My.Resources.Other._0022 & "\n\t" &
                           "</oe:property:equal>" & "\n" &
                       "</oe:property:loop>")

    End Sub

    '9. Cond. valeurs
    Private Sub btnValueWrite_Click(sender As Object, e As EventArgs)

        Dim prpty As ElementGeneric.GProperty = CType(sender, ToolStripMenuItem).Tag
        _CodeEditBase.CmdWriteCode("<oe:property:write name=""" & prpty.Name & """ />")

    End Sub

    Private Sub btnValueCond_Click(sender As Object, e As EventArgs)

        Dim prpty As ElementGeneric.GProperty = CType(sender, ToolStripMenuItem).Tag
        ' The inserted text is an equal block on the property with an else branch, the same shape
        ' as the list condition without the surrounding loop.
        _CodeEditBase.CmdWriteCode("<oe:property:equal name=""" & prpty.Name & """ value=""" & My.Resources.Other._0020 & """>" & "\n\t" & My.Resources.Other._0021 & "\n" &
                   "<oe:else />" & "\n\t" & My.Resources.Other._0022 & "\n" &
                   "</oe:property:equal>")

    End Sub

    '18. Ajout editor
    Private Sub BtnAddEditorOn_Click(sender As Object, e As EventArgs) Handles BtnAddEditor.Click
        ' The editor block has an on branch and an else branch, each filled with a resource text.
        _CodeEditBase.CmdWriteCode("<oe:editor state=""on"">" & "\n\t" &
           My.Resources.Other._0023 & "\n" &
       "<oe:else />" & "\n\t" &
           My.Resources.Other._0024 & "\n" &
       "</oe:editor>")
    End Sub

    '16. Ajout zone element
    Private Sub BtnAddElementsZone_Click(sender As Object, e As EventArgs) Handles BtnAddElementsZone.Click
        _CodeEditBase.CmdWriteCode("<oe:container zonename=""" & My.Resources.Other._0025 & """ childposition=""absolute"" />")
    End Sub

    '17. Ajout zone style
    Private Sub BtnZone_Click(sender As Object, e As EventArgs)
        Dim zone As ElementGeneric.GStylesZone = CType(sender, ToolStripMenuItem).Tag
        ' For a zone named Header this opens <oe:styleszone tagname="div" zonename="Header"
        ' class="" style=""> with empty class and style attributes to fill in.
        _CodeEditBase.CmdWriteCode("<oe:styleszone tagname=""div"" zonename=""" & zone.Name & """ class="""" style="""">" & "\n\t" &
            My.Resources.Other._0026 & "\n" &
        "</oe:styleszone>")
    End Sub

    '15. Ajout text. language
    Private Sub BtnResXText_Click(sender As Object, e As EventArgs)
        ' The Tag holds the resource key set in LoadResXText.
        Dim name As String = CType(sender, ToolStripMenuItem).Tag
        _CodeEditBase.CmdWriteCode("<oe:resource:text name=""" & name & """ />")
    End Sub

    '18. Ajout image
    Private Sub BtnResXImg_Click(sender As Object, e As EventArgs)
        Dim name As String = CType(sender, ToolStripMenuItem).Tag
        _CodeEditBase.CmdWriteCode("<oe:resource:image name=""" & name & """ />")
    End Sub

    '19. Ajout file
    Private Sub BtnResXFile_Click(sender As Object, e As EventArgs)
        Dim name As String = CType(sender, ToolStripMenuItem).Tag
        _CodeEditBase.CmdWriteCode("<oe:resource:file name=""" & name & """ />")
    End Sub

    Private Sub _CodeEditBase_EdIsChanged(sender As Object) Handles _CodeEditBase.EdIsChanged
        RaiseEvent IsChanged(Me)
    End Sub

    Private Sub _CodeEditBase_EdMemoCollapseChanged(sender As zenleTro.CtlCodeEditBase, value As String) Handles _CodeEditBase.EdMemoCollapseChanged
        ' Stored straight onto the data, not through ApplyChange, so folding survives even when no
        ' edit is applied.
        _GData.SourceCodeCollapse = value
    End Sub

    Private Sub _CodeEditBase_EdUserSave(sender As Object) Handles _CodeEditBase.EdUserSave
        RaiseEvent UserSave(Me)
    End Sub
End Class
