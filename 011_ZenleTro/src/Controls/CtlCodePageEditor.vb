' Hosts a tabbed code editor for one page: a bar of check buttons, one per script or code-block
' element, plus a read-only "Page" view of the whole rendered page source. Each button is backed
' by a CodeItem kept in a dictionary keyed by element ID, and each CodeItem creates its
' CtlCodeEdit only when first shown. Activate must run before anything else: it builds the bar,
' adds buttons for the page's elements and shows the first editor. ShowCodeEdit and HideCodeEdit
' switch the single current item, and events raised by the editors come back into the handlers
' here.
Imports DevExpress.XtraBars
Imports zenleTro.Forms.RibbonCore

Namespace Controls
    Partial Class CtlCodePageEditor
        ''' <summary>
        ''' The item whose editor is on screen; Nothing means the control is not activated, so a
        ''' later Activate runs Init again.
        ''' </summary>
        Private _CurrentCodeItem As CodeItem
        ''' <summary>
        ''' Owning page-edit form, used for the page model, selection, element deletion and the
        ''' updated flag.
        ''' </summary>
        Private _FrmPageEdit As Forms.FrmPageEdit
        ''' <summary>
        ''' Sub-menu that holds WECodeBlock buttons; it is created hidden in Init and shown once
        ''' AddButton puts a first item in it.
        ''' </summary>
        Private _BSIGraphicCode As BarSubItem

        ''' <summary>
        ''' Links one bar button to one element ID, its script block and a lazily created editor
        ''' control; the "Page" item has no script block.
        ''' </summary>
        Friend Class CodeItem
            Implements IDisposable
            Private _CodeEditor As CtlCodePageEditor
            Private _Index As Integer
            Private _CtlCodeEdit As CtlCodeEdit
            Private _ScriptBlock As WebElement.Common.ScriptBlock
            Private _KeyName As String
            Private _Button As BarButtonItem
            Private _ElementID As String

            ''' <summary>
            ''' Registers itself in the owner's dictionary first, so a second item with the same
            ''' elementID makes Dictionary.Add throw before any field is set.
            ''' </summary>
            Sub New(ByRef codeEditor As CtlCodePageEditor, scriptBlock As WebElement.Common.ScriptBlock, keyName As String,
                    button As BarButtonItem, elementID As String)
                codeEditor.CodeItems.Add(elementID, Me)
                _CodeEditor = codeEditor
                ' Position in insertion order: the "Page" item added by Init gets 0 and the next
                ' element gets 1.
                _Index = codeEditor.CodeItems.Count - 1
                _ScriptBlock = scriptBlock
                _KeyName = keyName
                _Button = button
                _ElementID = elementID
                ' Button_Click reads this Tag back as the dictionary key, so it must equal the key
                ' used above.
                _Button.Tag = elementID
            End Sub

            ''' <summary>
            ''' Stops the editor's browser control before disposing it; the editor exists only if
            ''' the item was shown at least once.
            ''' </summary>
            Sub Dispose() Implements IDisposable.Dispose
                If _CtlCodeEdit IsNot Nothing Then
                    _CtlCodeEdit.StopBrowserControl()
                End If
                GlobalConst.DisposeObj(_CtlCodeEdit)
                GlobalConst.DestroyLocalRefs(Me)
            End Sub

            Friend ReadOnly Property Index As Integer
                Get
                    Return _Index
                End Get
            End Property

            Friend Property CtlCodeEdit As CtlCodeEdit
                Get
                    Return _CtlCodeEdit
                End Get
                Set(value As CtlCodeEdit)
                    _CtlCodeEdit = value
                End Set
            End Property

            Friend ReadOnly Property ScriptBlock As WebElement.Common.ScriptBlock
                Get
                    Return _ScriptBlock
                End Get
            End Property

            Friend ReadOnly Property KeyName As String
                Get
                    Return _KeyName
                End Get
            End Property

            Friend ReadOnly Property Button As BarButtonItem
                Get
                    Return _Button
                End Get
            End Property

            Friend ReadOnly Property ElementID As String
                Get
                    Return _ElementID
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Keyed by element ID, with "Page" for the full-source view; entries are added only by the
        ''' CodeItem constructor.
        ''' </summary>
        Private _CodeItems As New Dictionary(Of String, CodeItem)

        Private ReadOnly Property CodeItems As Dictionary(Of String, CodeItem)
            Get
                Return _CodeItems
            End Get
        End Property

        ''' <summary>
        ''' Detaches every handler that NewCtlCodeEdit attached, plus the button click handler, then
        ''' disposes each item. The two handler lists must stay in step, or disposed editors keep
        ''' calling into this control.
        ''' </summary>
        Private Sub DestroyCodeItems()
            If CodeItems IsNot Nothing Then
                For Each codeEdit In Me.CodeItems.Values
                    If codeEdit.CtlCodeEdit IsNot Nothing Then
                        RemoveHandler codeEdit.CtlCodeEdit.EdUserSave, New CtlCodeEditBase.EdUserSaveEventHandler(AddressOf Me.Save)
                        RemoveHandler codeEdit.CtlCodeEdit.EdBlockAdd, New CtlCodeEditBase.EdBlockAddEventHandler(AddressOf Me.BlockAdd)
                        RemoveHandler codeEdit.CtlCodeEdit.EdBlockShow, New CtlCodeEditBase.EdBlockShowEventHandler(AddressOf Me.BlockShow)
                        RemoveHandler codeEdit.CtlCodeEdit.EdBlockDelete, New CtlCodeEditBase.EdBlockDeleteEventHandler(AddressOf Me.BlockDelete)
                        RemoveHandler codeEdit.CtlCodeEdit.EdBlockMoveUp, New CtlCodeEditBase.EdBlockMoveUpEventHandler(AddressOf Me.BlockMoveUp)
                        RemoveHandler codeEdit.CtlCodeEdit.EdBlockMoveDown, New CtlCodeEditBase.EdBlockMoveDownEventHandler(AddressOf Me.BlockMoveDown)
                        RemoveHandler codeEdit.CtlCodeEdit.EdIsChanged, New CtlCodeEditBase.EdIsChangedEventHandler(AddressOf Me.Changed)
                        RemoveHandler codeEdit.CtlCodeEdit.EdGetSelectedHtmlID, New CtlCodeEditBase.EdGetSelectedHtmlIDEventHandler(AddressOf Me.GetSelectedHtmlID)
                        RemoveHandler codeEdit.CtlCodeEdit.ChangePageCulture, New CtlCodeEdit.ChangePageCultureEventHandler(AddressOf Me.ChangePageCulture)
                        RemoveHandler codeEdit.CtlCodeEdit.ChangeEnabled, New CtlCodeEdit.ChangeEnabledEventHandler(AddressOf BlockEnabled)
                    End If

                    If codeEdit.Button IsNot Nothing Then
                        RemoveHandler codeEdit.Button.ItemClick, AddressOf Button_Click
                    End If

                    codeEdit.Dispose()
                Next
                Me.CodeItems.Clear()
            End If
        End Sub

        ''' <summary>
        ''' Tears down all items when the control itself is disposed, whether or not it was ever
        ''' deactivated.
        ''' </summary>
        Private Sub CtlCodeEditor_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
            DestroyCodeItems()
            GlobalConst.DestroyLocalRefs(Me)
        End Sub

        Friend Sub New(frmPageEdit As Forms.FrmPageEdit)
            InitializeComponent()
            Me.Dock = DockStyle.Fill
            _FrmPageEdit = frmPageEdit
        End Sub

        ''' <summary>
        ''' True while an editor is shown; HideCodeEdit clears the current item, which makes this
        ''' False again.
        ''' </summary>
        Friend ReadOnly Property Activated As Boolean
            Get
                If _CurrentCodeItem IsNot Nothing Then Return True
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Opens on the full-page source view.
        ''' </summary>
        Friend Sub Activate()
            Activate("Page")
        End Sub

        ''' <summary>
        ''' If already active, it only refreshes the bar and switches when a different ID is
        ''' requested; the same ID does nothing. If not active, it builds the bar from scratch and
        ''' shows the item with start=True. An unknown ID leaves the bar built but shows nothing.
        ''' </summary>
        Friend Sub Activate(startID As String)
            If Me._CurrentCodeItem IsNot Nothing Then
                If Not Me._CurrentCodeItem.ElementID.Equals(startID) Then
                    UpdateAllMenuItem()
                    Dim codeEdit = Find(startID)
                    If codeEdit IsNot Nothing Then
                        ShowCodeEdit(codeEdit)
                    End If
                End If
            Else
                Init()
                UpdateAllMenuItem()
                Dim codeEdit = Find(startID)
                If codeEdit IsNot Nothing Then
                    ShowCodeEdit(codeEdit, True)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Lays out the bar in a fixed order: the all-code button, the hidden code-block sub-menu,
        ''' then the add button. AddButton depends on this order, because it inserts script buttons
        ''' before the last link, which is the add button.
        ''' </summary>
        Private Sub Init()
            Me.Bar.ItemLinks.Clear()
            Me.CodeItems.Clear()
            Dim barAllCode As New BarButtonItem(BarManager, My.Resources.Text.Control._0384)
            ' Called with no element, so this creates the "Page" item; that item's ScriptBlock
            ' stays Nothing.
            NewCodeEdit(barAllCode, Nothing)
            barAllCode.Name = "BBIAllCode"
            barAllCode.Tag = "Page"
            barAllCode.ImageIndex = SkinsImages16.IndexByName("window_environment.png")
            barAllCode.PaintStyle = BarItemPaintStyle.CaptionInMenu
            barAllCode.ButtonStyle = BarButtonStyle.Check
            ' Shares this group index with every element button, so checking one button unchecks
            ' the others.
            barAllCode.GroupIndex = 121845
            Me.Bar.AddItem(barAllCode).BeginGroup = True
            AddHandler barAllCode.ItemClick, AddressOf Button_Click

            _BSIGraphicCode = New BarSubItem(BarManager, My.Resources.Text.Control._0386)
            _BSIGraphicCode.Name = "BSIGraphique"
            _BSIGraphicCode.ImageIndex = SkinsImages16.IndexByName("window_dialog.png")
            _BSIGraphicCode.PaintStyle = BarItemPaintStyle.CaptionInMenu
            _BSIGraphicCode.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            Me.Bar.AddItem(_BSIGraphicCode).BeginGroup = True


            Dim barButtonItem As New BarButtonItem(BarManager, My.Resources.Text.Control._0383)
            barButtonItem.Name = "BBIAddNewCode"
            barButtonItem.Hint = My.Resources.Text.Control._0382
            barButtonItem.ImageIndex = SkinsImages16.IndexByName("add.png")
            Me.Bar.AddItem(barButtonItem).BeginGroup = True
            AddHandler barButtonItem.ItemClick, AddressOf AddButton_Click
        End Sub

        ''' <summary>
        ''' Groups script and code-block elements for the bar. Hidden script elements are keyed by
        ''' their block's Type value, and all WECodeBlock elements go under -1. For example, two
        ''' header scripts of the same type and one code block give two lists, with two elements and
        ''' one element. Elements with any other UniqueName are left out.
        ''' </summary>
        Private Function GetListElemsShortedByGroup() As Dictionary(Of Integer, List(Of WebElement.Elements.ElementBase))
            Dim res As New Dictionary(Of Integer, List(Of WebElement.Elements.ElementBase))
            For Each elem In _FrmPageEdit.PageConnection.Page.GetElementsCache(False)
                Select Case elem.UniqueName
                    Case "WEScriptHidden"
                        Dim block = ExtractScriptBlockByElement(elem)
                        If Not res.ContainsKey(block.Type) Then
                            res.Add(block.Type, New List(Of WebElement.Elements.ElementBase))
                        End If
                        res(block.Type).Add(elem)
                    Case "WECodeBlock"
                        If Not res.ContainsKey(-1) Then
                            res.Add(-1, New List(Of WebElement.Elements.ElementBase))
                        End If
                        res(-1).Add(elem)
                End Select
            Next
            Return res
        End Function

        ''' <summary>
        ''' Adds buttons only for elements without an item and only renames existing ones. The first
        ''' element of each group gets a separator, but only if it is new; if it already exists, the
        ''' flag is still cleared.
        ''' </summary>
        Friend Sub UpdateAllMenuItem()
            Dim itms = GetListElemsShortedByGroup()
            For Each kv In itms
                Dim first As Boolean = True
                For Each elem In kv.Value
                    Dim codeEdit = Find(elem.ID)
                    If codeEdit Is Nothing Then
                        AddButton(elem, first)
                    Else
                        codeEdit.Button.Caption = elem.Name
                    End If
                    first = False
                Next
            Next
        End Sub

        ''' <summary>
        ''' Keeps a button caption in step with a renamed element; elements without an item are
        ''' ignored.
        ''' </summary>
        Friend Sub UpdateMenuItem(element As WebElement.Elements.ElementBase)
            Dim codeEdit = Find(element.ID)
            If codeEdit IsNot Nothing Then
                codeEdit.Button.Caption = element.Name
            End If
        End Sub

        ''' <summary>
        ''' Reads ScriptBlock through late binding, so an element type without that member fails at
        ''' run time with a MissingMemberException and not at compile time.
        ''' </summary>
        Friend Function ExtractScriptBlockByElement(element As WebElement.Elements.ElementBase) As WebElement.Common.ScriptBlock
            Return CType(CObj(element).ScriptBlock, WebElement.Common.ScriptBlock)
        End Function

        ''' <summary>
        ''' Creates and registers the item before placing the button. Script buttons go just before
        ''' the last bar link, and code blocks go into the sub-menu. An element of any other kind
        ''' gets an item and a click handler but no place on the bar.
        ''' </summary>
        Private Function AddButton(element As WebElement.Elements.ElementBase, first As Boolean) As CodeItem
            Dim barCodeBlock As New BarButtonItem(BarManager, element.Name)
            Dim codeEdit = NewCodeEdit(barCodeBlock, element)
            barCodeBlock.ButtonStyle = BarButtonStyle.Check
            barCodeBlock.GroupIndex = 121845

            Select Case element.UniqueName
                Case "WEScriptHidden"
                    barCodeBlock.Glyph = codeEdit.ScriptBlock.Icon
                    barCodeBlock.PaintStyle = BarItemPaintStyle.CaptionInMenu
                    Dim last = Me.Bar.ItemLinks(Me.Bar.ItemLinks.Count - 1)
                    If first Then
                        Me.Bar.BeginUpdate()
                        Me.Bar.InsertItem(last, barCodeBlock).BeginGroup = True
                        Me.Bar.EndUpdate()
                    Else
                        Me.Bar.InsertItem(last, barCodeBlock)
                    End If
                Case "WECodeBlock"
                    _BSIGraphicCode.AddItem(barCodeBlock)
                    _BSIGraphicCode.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            End Select
            AddHandler barCodeBlock.ItemClick, AddressOf Button_Click
            Return codeEdit
        End Function

        ''' <summary>
        ''' Pushes the current editor's pending text into its script block.
        ''' </summary>
        Friend Sub ApplyChange()
            If _CurrentCodeItem IsNot Nothing Then
                _CurrentCodeItem.CtlCodeEdit.ApplyChange()
            End If
        End Sub

        ''' <summary>
        ''' Clears the editor's changed flag after the page was saved elsewhere.
        ''' </summary>
        Friend Sub AfterSave()
            If _CurrentCodeItem IsNot Nothing Then
                _CurrentCodeItem.CtlCodeEdit.IsChanged = False
            End If
        End Sub

        ''' <summary>
        ''' Opens the new-block dialog. On OK it adds the new element as a hidden child of the page
        ''' body through the element-map control, which keeps that view in sync, then adds a button
        ''' without a separator and switches to it. On Cancel nothing changes.
        ''' </summary>
        Private Sub AddNewBlock(scriptType As WebElement.Common.EnuScriptType, scriptPosition As WebElement.Common.EnuScriptPosition)
            Dim frm As New WebElement.Editors.Form.FrmNewScriptBlock(_FrmPageEdit.PageConnection.Page, scriptType, scriptPosition)
            Dim elemMap As New List(Of WebSite.SiteMap.ElementMap)
            Dim map As WebSite.SiteMap.ElementMap
            If frm.ShowDialog = DialogResult.OK Then
                map = New WebSite.SiteMap.ElementMap(frm.NewElement, _FrmPageEdit.PageConnection.Page.XBody, "Hidden", Nothing)
                elemMap.Add(map)
                _FrmPageEdit.ControlElementMap.RunElementMap(CtlElementMap.EnuElementMapAction.Add, elemMap)
                _FrmPageEdit.ControlElementMap.Refresh()
                ShowCodeEdit(AddButton(frm.NewElement, False))
            End If
        End Sub

        ''' <summary>
        ''' The bar's add button always starts the dialog with an HTML block in the header position.
        ''' </summary>
        Private Sub AddButton_Click(sender As Object, e As ItemClickEventArgs)
            AddNewBlock(WebElement.Common.EnuScriptType.Html, WebElement.Common.EnuScriptPosition.Header)
        End Sub

        ''' <summary>
        ''' Looks the item up by the button Tag; a Tag with no dictionary entry makes the indexer
        ''' throw KeyNotFoundException.
        ''' </summary>
        Private Sub Button_Click(sender As Object, e As ItemClickEventArgs)
            ShowCodeEdit(CodeItems(CStr(e.Item.Tag)))
        End Sub

        ''' <summary>
        ''' Removes the shown editor from Controls before the items are disposed, then empties the
        ''' bar. It does nothing if the control was never activated.
        ''' </summary>
        Friend Sub Desactivate()
            If Me._CurrentCodeItem IsNot Nothing Then
                HideCodeEdit(True)
                DestroyCodeItems()
                Me.Bar.ItemLinks.Clear()
            End If
        End Sub

        ''' <summary>
        ''' For the "Page" item it builds its own read-only "PageSource" block filled with freshly
        ''' rendered source and collapsed by code block; other items edit their element's own script
        ''' block. Every handler wired here must also be detached in DestroyCodeItems.
        ''' </summary>
        Private Function NewCtlCodeEdit(codeEdit As CodeItem) As CtlCodeEdit
            Dim ctl As New CtlCodeEdit With {.Dock = DockStyle.Fill}
            If codeEdit.ElementID.Equals("Page") Then
                ctl.ScriptBlock = New WebElement.Common.ScriptBlock("PageSource", WebElement.Common.EnuScriptType.Page)
                UpdatePageCode(ctl.ScriptBlock)
                ctl.IsReadOnly = True
                ctl.CollapseMode = CtlCodeEditBase.EnuCollapseMode.CodeBlock
            Else
                ctl.ScriptBlock = codeEdit.ScriptBlock
            End If
            ctl.ElementID = codeEdit.ElementID
            ctl.SetCultureIfExists(_FrmPageEdit.PageConnection.Page.Culture)
            AddHandler ctl.EdUserSave, AddressOf Save
            AddHandler ctl.EdBlockAdd, AddressOf BlockAdd
            AddHandler ctl.EdBlockShow, AddressOf BlockShow
            AddHandler ctl.EdBlockDelete, AddressOf BlockDelete
            AddHandler ctl.EdBlockMoveUp, AddressOf BlockMoveUp
            AddHandler ctl.EdBlockMoveDown, AddressOf BlockMoveDown
            AddHandler ctl.EdIsChanged, AddressOf Changed
            AddHandler ctl.EdGetSelectedHtmlID, AddressOf GetSelectedHtmlID
            AddHandler ctl.ChangePageCulture, AddressOf ChangePageCulture
            AddHandler ctl.ChangeEnabled, AddressOf BlockEnabled
            Return ctl
        End Function

        ''' <summary>
        ''' An element yields its block's key name and ID. Nothing yields the "Page" item, whose
        ''' ScriptBlock stays Nothing. Other methods use that Nothing to recognise the page view.
        ''' </summary>
        Private Function NewCodeEdit(button As BarButtonItem, element As WebElement.Elements.ElementBase) As CodeItem
            Dim keyName As String
            Dim sb As WebElement.Common.ScriptBlock = Nothing
            Dim elemID As String
            If element IsNot Nothing Then
                sb = ExtractScriptBlockByElement(element)
                keyName = sb.KeyName
                elemID = element.ID
            Else
                keyName = "PageSource"
                elemID = "Page"
            End If
            Return New CodeItem(Me, sb, keyName, button, elemID)
        End Function

        ''' <summary>
        ''' Answers the editor through the ByRef id with the first selected element. With no
        ''' selection, the caller's value is left as it was.
        ''' </summary>
        Private Sub GetSelectedHtmlID(sender As CtlCodeEditBase, ByRef id As String)
            If _FrmPageEdit.Selected.Elements.Count > 0 Then
                id = _FrmPageEdit.Selected.Elements(0).ID
            End If
        End Sub

        ''' <summary>
        ''' Refreshes the icon of every button whose key name matches the toggled block, since the
        ''' icon reflects the enabled state.
        ''' </summary>
        Private Sub BlockEnabled(sender As CtlCodeEdit, enabled As Boolean)
            For Each it In CodeItems.Values
                If it.KeyName.Equals(sender.ScriptBlock.KeyName) Then
                    it.Button.Glyph = it.ScriptBlock.Icon
                End If
            Next
        End Sub

        ''' <summary>
        ''' Any edit marks the page as updated on the owning form.
        ''' </summary>
        Private Sub Changed(sender As CtlCodeEditBase)
            _FrmPageEdit.PageUpdated = True
        End Sub

        ''' <summary>
        ''' Re-renders the page source for the chosen culture, then stores that culture in the
        ''' editor and redraws it.
        ''' </summary>
        Private Sub ChangePageCulture(sender As CtlCodeEdit, culture As String)
            UpdatePageCode(sender.ScriptBlock, culture)
            sender.Culture = culture
            sender.RefreshEditor(True)
        End Sub

        ''' <summary>
        ''' With no culture given it renders for the page's current culture. With a culture given it
        ''' first makes that the page culture and updates the main form's language selector, so the
        ''' rest of the UI follows the editor. The rendered source is stored under that culture.
        ''' </summary>
        Private Sub UpdatePageCode(scriptBlock As WebElement.Common.ScriptBlock, Optional culture As String = Nothing)
            If culture Is Nothing Then
                culture = _FrmPageEdit.PageConnection.Page.Culture
            Else
                _FrmPageEdit.PageConnection.Page.Culture = culture
                RPPage.PMLanguage.StartSelect(BaseForm.CurrentFrmMain.BBIPageManagementLanguage)
            End If

            scriptBlock.Code.SetValue(_FrmPageEdit.PageConnection.Page.Render(WebElement.Page.EnuTypeRenderMode.Source, WebElement.Page.EnuIncludeCssType.ExternalFiles, 1), culture)
        End Sub

        ''' <summary>
        ''' Reordering is offered only from the full-page view. The block moves in the page's script
        ''' manager, then the source is re-rendered so the new order shows.
        ''' </summary>
        Private Sub BlockMoveUp(sender As CtlCodeEditBase, keyName As String, scriptPosition As WebElement.Common.EnuScriptPosition, scriptType As WebElement.Common.EnuScriptType)
            If (_CurrentCodeItem IsNot Nothing) AndAlso (_CurrentCodeItem.ElementID.Equals("Page")) Then
                _FrmPageEdit.PageConnection.Page.ScriptManager.MoveUpBlock(keyName, scriptPosition, scriptType)
                UpdatePageCode(_CurrentCodeItem.CtlCodeEdit.ScriptBlock)
                _CurrentCodeItem.CtlCodeEdit.RefreshEditor(True)
            End If
        End Sub

        Private Sub BlockMoveDown(sender As CtlCodeEditBase, keyName As String, scriptPosition As WebElement.Common.EnuScriptPosition, scriptType As WebElement.Common.EnuScriptType)
            If (_CurrentCodeItem IsNot Nothing) AndAlso (_CurrentCodeItem.ElementID.Equals("Page")) Then
                _FrmPageEdit.PageConnection.Page.ScriptManager.MoveDownBlock(keyName, scriptPosition, scriptType)
                UpdatePageCode(_CurrentCodeItem.CtlCodeEdit.ScriptBlock)
                _CurrentCodeItem.CtlCodeEdit.RefreshEditor(True)
            End If
        End Sub

        ''' <summary>
        ''' After a change to the page's blocks it either refreshes the page view in place or
        ''' switches to it; with no current item it does nothing.
        ''' </summary>
        Private Sub OpenAllCode()
            If _CurrentCodeItem IsNot Nothing Then
                If _CurrentCodeItem.ElementID.Equals("Page") Then
                    UpdatePageCode(_CurrentCodeItem.CtlCodeEdit.ScriptBlock)
                    _CurrentCodeItem.CtlCodeEdit.RefreshEditor(True)
                Else
                    ShowCodeEdit(Me.Find("Page"))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Deletes the element through the form, then falls back to the page view, since the
        ''' deleted block may have been the one shown.
        ''' </summary>
        Private Sub BlockDelete(sender As CtlCodeEditBase, elemID As String)
            _FrmPageEdit.DeleteElement(_FrmPageEdit.PageConnection.Page.FindElementByID(elemID), True)
            OpenAllCode()
        End Sub

        ''' <summary>
        ''' Lets the page view jump to a block's own editor; IDs without an item are ignored.
        ''' </summary>
        Private Sub BlockShow(sender As CtlCodeEditBase, elemID As String)
            Dim item = Find(elemID)
            If item IsNot Nothing Then
                ShowCodeEdit(item)
            End If
        End Sub

        Private Sub BlockAdd(sender As CtlCodeEditBase, scriptType As WebElement.Common.EnuScriptType, scriptPosition As WebElement.Common.EnuScriptPosition)
            AddNewBlock(scriptType, scriptPosition)
        End Sub

        Private Sub Save(sender As CtlCodeEditBase)
            WebSite.UIAction.PageEdit.SaveActive()
        End Sub

        ''' <summary>
        ''' Hides the old editor first, which applies its changes, then shows or creates the new one
        ''' and checks its button. Browser focus stays disabled during the switch and is always
        ''' turned back on in Finally; exceptions are logged and not rethrown. With start=True the
        ''' page source was just rendered by NewCtlCodeEdit, so it is not rendered again, and no
        ''' element gets selected.
        ''' </summary>
        Private Sub ShowCodeEdit(codeEdit As CodeItem, Optional start As Boolean = False)
            Try
                HideCodeEdit()
                _FrmPageEdit.BrowserEditor_DisabledFocus = True
                If codeEdit.CtlCodeEdit Is Nothing Then codeEdit.CtlCodeEdit = NewCtlCodeEdit(codeEdit)
                Me.Controls.Add(codeEdit.CtlCodeEdit)
                codeEdit.CtlCodeEdit.Show()
                _CurrentCodeItem = codeEdit
                codeEdit.Button.Down = True
                ' A Nothing ScriptBlock marks the page view, whose source must be re-rendered to
                ' reflect edits made elsewhere; any other item selects its element in the page
                ' instead.
                If codeEdit.ScriptBlock Is Nothing Then
                    If Not start Then
                        UpdatePageCode(codeEdit.CtlCodeEdit.ScriptBlock)
                        codeEdit.CtlCodeEdit.RefreshEditor(True)
                    End If
                Else
                    If Not start Then
                        _FrmPageEdit.SelectElements(codeEdit.ElementID, "")
                    End If
                End If
            Catch ex As Exception
                OEBug.Capture(ex, True, True, "")
            Finally
                _FrmPageEdit.BrowserEditor_DisabledFocus = False
            End Try
        End Sub

        ''' <summary>
        ''' If the removed element is on screen, it switches to the page view first so no orphaned
        ''' editor stays shown. Then it drops the button from the bar manager and disposes it. The
        ''' dictionary entry is left in place.
        ''' </summary>
        Friend Sub Remove(elementID As String)
            Dim codeEdit As CodeItem
            If _CurrentCodeItem Is Nothing Then
                codeEdit = Me.Find(elementID)
            ElseIf _CurrentCodeItem.ElementID.Equals(elementID) Then
                codeEdit = _CurrentCodeItem
                ShowCodeEdit(Me.Find("Page"))
            Else
                codeEdit = Me.Find(elementID)
            End If
            If codeEdit IsNot Nothing Then
                BarManager.Items.Remove(codeEdit.Button)
                codeEdit.Button.Dispose()
            End If
        End Sub

        ''' <summary>
        ''' Forwards a selection from the page to the shown editor, only while this control is
        ''' visible and active.
        ''' </summary>
        Friend Sub SelectHtmlID(id As String)
            If Me.Visible AndAlso (_CurrentCodeItem IsNot Nothing) Then
                _CurrentCodeItem.CtlCodeEdit.CmdSelectHtmlID(id)
            End If
        End Sub

        ''' <summary>
        ''' Re-renders the source for the page view and matches read-only to the element's Locked
        ''' flag when the element is found, then redraws.
        ''' </summary>
        Friend Sub ReloadEditor()
            If _CurrentCodeItem IsNot Nothing Then
                If _CurrentCodeItem.ScriptBlock Is Nothing Then
                    UpdatePageCode(_CurrentCodeItem.CtlCodeEdit.ScriptBlock)
                End If
                Dim element = _FrmPageEdit.PageConnection.Page.FindElementByID(_CurrentCodeItem.ElementID)
                If element IsNot Nothing Then
                    _CurrentCodeItem.CtlCodeEdit.IsReadOnly = element.Locked
                End If
                _CurrentCodeItem.CtlCodeEdit.RefreshEditor(True)
            End If
        End Sub

        ''' <summary>
        ''' Applies pending edits before leaving an editor. Normally it only hides the control so it
        ''' can be reused, while removeControl=True takes it out of Controls for teardown.
        ''' </summary>
        Private Sub HideCodeEdit(Optional removeControl As Boolean = False)
            If Me._CurrentCodeItem IsNot Nothing Then
                _CurrentCodeItem.CtlCodeEdit.ApplyChange()
                If removeControl Then
                    Me.Controls.Remove(Me._CurrentCodeItem.CtlCodeEdit)
                Else
                    Me._CurrentCodeItem.CtlCodeEdit.Hide()
                End If
                _CurrentCodeItem = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Returns Nothing for an unknown ID instead of throwing; a Nothing ID would still make
        ''' TryGetValue throw.
        ''' </summary>
        Private Function Find(elementID As String) As CodeItem
            Dim res As CodeItem = Nothing
            Me.CodeItems.TryGetValue(elementID, res)
            Return res
        End Function

    End Class
End Namespace
