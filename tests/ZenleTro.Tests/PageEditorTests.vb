Imports ZenleTro

''' <summary>The page editor's jobs on its Page and Selection ribbons, its keys and its toolbox.</summary>
<Collection("Program")>
Public Class PageEditorTests
    Implements IDisposable
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    ''' <summary>Each job's pages are closed after it (saved when asked), as the next job finds the program.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.CloseAll())
    End Sub

    <Fact>
    Public Sub OpenPageShowsItsPanelsAndToolbox()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "opened")
        Dim main = BaseForm.CurrentFrmMain
        Assert.True(main.DockPanelSite.Visible AndAlso main.DockPanelSite.Width > 0)
        Assert.True(main.DockPaneElements.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible)
        Assert.True(main.CtldXSiteMap.TreeListSiteMap.Width > 0)
        Dim shown = main.CtlToolsBox.NavBarControl.Items.Cast(Of DevExpress.XtraNavBar.NavBarItem).Select(Function(i) i.Name.Split("."c).Last()).ToList()
        Assert.Superset(New HashSet(Of String)({"WEText", "WECodeBlock"}), New HashSet(Of String)(shown))
        Assert.True(main.CtlToolsBox.NavBarControl.Height > 0)
        Assert.False(pe.BrowserEditor.IsLoading)
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    <Fact>
    Public Sub DropDuplicateDeleteUndoRedo()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "edits")
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        Dim b = PageEditorSite.Drop(Fx, pe, "WEText")
        PageEditorSite.SelectIds(Fx, pe, a, b)
        Assert.Equal(2, pe.Selected.Elements.Count)
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBISelectionElementDuplicate.PerformClick())
        Assert.Equal(4, PageEditorSite.ContentIds(pe).Count)
        PageEditorSite.SelectIds(Fx, pe, a)
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBISelectionElementDelete.PerformClick())
        Assert.DoesNotContain(a, PageEditorSite.ContentIds(pe))
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBIAppUndo.PerformClick())
        Assert.Contains(a, PageEditorSite.ContentIds(pe))
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBIAppRedo.PerformClick())
        Assert.DoesNotContain(a, PageEditorSite.ContentIds(pe))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    <Fact>
    Public Sub CopyPasteCutLockZOrderSize()
        Dim main = BaseForm.CurrentFrmMain
        Dim pe = PageEditorSite.OpenNewPage(Fx, "clipboard")
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        Dim b = PageEditorSite.Drop(Fx, pe, "WEText")
        PageEditorSite.SelectIds(Fx, pe, a)
        Fx.Drive(Sub() main.BBIElementClipboardCopy.PerformClick())
        Fx.Drive(Sub() main.BBIElementClipboardPaste.PerformClick())
        Assert.Equal(3, PageEditorSite.ContentIds(pe).Count)
        PageEditorSite.SelectIds(Fx, pe, b)
        Fx.Drive(Sub() main.BBIElementClipboardCut.PerformClick())
        Assert.DoesNotContain(b, PageEditorSite.ContentIds(pe))
        PageEditorSite.SelectIds(Fx, pe, a)
        Fx.Drive(Sub() main.BBISelectionElementLock.PerformClick())
        Assert.True(pe.PageConnection.Page.FindElementByID(a).Locked)
        Fx.Drive(Sub() main.BBISelectionElementLock.PerformClick())
        Assert.False(pe.PageConnection.Page.FindElementByID(a).Locked)
        Dim z = pe.PageConnection.Page.FindElementByID(a).Zindex
        Fx.Drive(Sub() main.BBISelectionSupFirst.PerformClick())
        Assert.True(pe.PageConnection.Page.FindElementByID(a).Zindex > z)
        Fx.Drive(Sub()
                     CType(main.BBISizeWidth.Links(0), DevExpress.XtraBars.BarButtonItemLink).ShowPopup()
                     main.PMElemSizeBCI100Percent.PerformClick()
                     main.PMElemSize.HidePopup()
                 End Sub)
        Assert.Equal("100%", pe.PageConnection.Page.FindElementByID(a).StylesSkin.BaseDiv(pe.MediaKey).Width.ToCss())
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    <Fact>
    Public Sub SaveByKeyThenReopenHasTheElement()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "saved")
        Dim root = Tools.Common.GlobalConfiguration.LocalRootPath
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        Dim html = File.ReadAllText(Path.Combine(root, "saved.htm"))
        ' Ctrl+S pressed in the page's view.
        Dim view = pe.BrowserEditor.Controls.OfType(Of CefSharp.WinForms.WebView)().Single()
        Fx.Drive(Sub()
                     GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(view, {New KeyEventArgs(Keys.Control Or Keys.S)})
                     Dim until = Date.Now.AddSeconds(10)
                     While pe.PageUpdated AndAlso Date.Now < until
                         Application.DoEvents()
                     End While
                 End Sub)
        Assert.False(pe.PageUpdated)
        Assert.NotEqual(html, File.ReadAllText(Path.Combine(root, "saved.htm")))
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.Close(""))
        JobBSite.Focus("saved.dat")
        Fx.Drive(Sub() JobBSite.SiteTree().PMOpen.PerformClick())
        Assert.NotNull(BaseForm.CurrentFrmPageEdit.PageConnection.Page.FindElementByID(a))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    ''' <summary>Closing a changed page asks whether to save it: Yes writes the page, No leaves it as it was.</summary>
    <Fact>
    Public Sub CloseQuestionSavesOnYesOnly()
        Dim root = Tools.Common.GlobalConfiguration.LocalRootPath
        Dim pe = PageEditorSite.OpenNewPage(Fx, "closeyes")
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.Close(""))
        Assert.Contains(a, File.ReadAllText(Path.Combine(root, "closeyes.htm")))
        pe = PageEditorSite.OpenNewPage(Fx, "closeno")
        Dim html = File.ReadAllText(Path.Combine(root, "closeno.htm"))
        PageEditorSite.Drop(Fx, pe, "WEText")
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.Close(""), answer:=Function(box) CType(box, Forms.FrmRichMsgBox).BTN_No)
        Assert.DoesNotContain(pe, Tools.Frm.GetAllOpenPageEdit())
        Assert.Equal(html, File.ReadAllText(Path.Combine(root, "closeno.htm")))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    <Fact>
    Public Sub RefreshSourceViewAndDuplicateToTemplate()
        Dim main = BaseForm.CurrentFrmMain
        Dim pe = PageEditorSite.OpenNewPage(Fx, "totemplate")
        Fx.Drive(Sub() main.BBIPageDocumentRefresh.PerformClick())
        Fx.Drive(Sub() main.BBIPageManagementSource.PerformClick())
        Assert.Equal(DevExpress.XtraBars.Docking.DockVisibility.Visible, main.DockPanelCode.Visibility)
        Fx.Drive(Sub() main.BBIPageManagementSource.PerformClick())
        Dim root = Tools.Common.GlobalConfiguration.LocalRootPath
        Fx.Drive(Sub() main.BBIDuplicateToTemplate.PerformClick())
        Assert.NotEmpty(Directory.GetFiles(Path.Combine(root, "Templates"), "*totemplate*.tdat"))
        Assert.False(File.Exists(Path.Combine(root, "totemplate.dat")))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    <Fact>
    Public Sub ElementMapSelectsDeletesAndUndoes()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "mapped")
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        PageEditorSite.Drop(Fx, pe, "WEText")
        Dim map = pe.ControlElementMap
        Assert.Contains(map, BaseForm.CurrentFrmMain.DockPanelElementMap.ControlContainer.Controls.Cast(Of Control))
        Dim node = AllNodes(map.TL_ElementMap.Nodes).First(Function(n) n.GetDisplayText("TLCol_ID") = a)
        Fx.Drive(Sub() map.TL_ElementMap.FocusedNode = node)
        Assert.Equal({a}, pe.Selected.Elements.Select(Function(el) el.ID))
        Fx.Drive(Sub() map.BBI_delete.PerformClick())
        Assert.DoesNotContain(a, PageEditorSite.ContentIds(pe))
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBIAppUndo.PerformClick())
        Assert.Contains(a, PageEditorSite.ContentIds(pe))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    ''' <summary>
    ''' The Property panel closed, the Selection ribbon leaves the Elements panel in front; a click on its tab, as the
    ''' docking stand-in gets it, gives the panel the focus and its GotFocus brings the Page ribbon forward.
    ''' </summary>
    <Fact>
    Public Sub ClickOnTheElementsPanelBringsThePageRibbon()
        Dim main = BaseForm.CurrentFrmMain
        Dim pe = PageEditorSite.OpenNewPage(Fx, "elementsfocus")
        PageEditorSite.Drop(Fx, pe, "WEText")
        Dim tabs = PageEditorSite.AllControls(main.PanelContainerSelect).OfType(Of TabControl).First()
        Fx.Drive(Sub()
                     main.DockPanelProperty.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
                     main.Ribbon.SelectedPage = main.RPPage
                     main.Ribbon.SelectedPage = main.RPSelection
                 End Sub)
        Try
            Assert.Same(main.DockPaneElements, tabs.SelectedTab.Tag)
            Dim r = tabs.GetTabRect(tabs.SelectedIndex)
            Dim onMouseDown = GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            Fx.Drive(Sub() onMouseDown.Invoke(tabs, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0)}))
            Assert.Same(main.RPPage, main.Ribbon.SelectedPage)
        Finally
            Fx.Drive(Sub() main.DockPanelProperty.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible)
        End Try
    End Sub

    <Fact>
    Public Sub TemplateMenuFollowsTheOpenPageAndChangesItsTemplate()
        Dim main = BaseForm.CurrentFrmMain
        PageEditorSite.OpenNewPage(Fx, "layout")
        Fx.Drive(Sub() main.BBIDuplicateToTemplate.PerformClick())
        Dim pe = PageEditorSite.OpenNewPage(Fx, "usestemplate")
        Dim item = main.PMTemplate.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Select(Function(l) l.Item).First(Function(i) CStr(i.Tag).Contains("layout"))
        Fx.Drive(Sub() CType(item, DevExpress.XtraBars.BarButtonItem).Down = True)
        Assert.Contains("layout", pe.PageConnection.Page.PageTemplateLink.GetSitePath(Nothing))
        Assert.Equal(item.Caption, main.BBIPageTemplateOpen.Caption)
        PageEditorSite.OpenNewPage(Fx, "notemplate")
        Dim down = main.PMTemplate.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Select(Function(l) CType(l.Item, DevExpress.XtraBars.BarButtonItem)).Single(Function(i) i.Down)
        Assert.Equal("", CStr(down.Tag))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub
    ''' <summary>
    ''' Styles > Link on a selected text: the link dialog's filter box keeps the pages whose name holds its text, a
    ''' page is chosen, the tool bar opens the Target page and a new window is chosen; OK puts the link in the
    ''' text, and the saved page holds it. The text is selected with the Property panel in front (the Selection
    ''' ribbon left open), whose element list, filled again, must not take the text selection back.
    ''' </summary>
    <Fact>
    Public Sub LinkDialogFiltersPagesAndSetsTheTarget()
        JobBSite.Open(Fx)
        JobBSite.NewPage(Fx, "linkdest")
        Dim pe = PageEditorSite.OpenNewPage(Fx, "linkfrom")
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.Ribbon.SelectedPage = BaseForm.CurrentFrmMain.RPSelection)
        Fx.Drive(Sub() PageEditorSite.Script(pe).SelectElements(Newtonsoft.Json.JsonConvert.SerializeObject({a}), "BaseDiv", "Text", ""))
        Dim shown As List(Of String) = Nothing, above, onTarget As Boolean
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.PMTextBBICreateLink.PerformClick(),
                 Sub()
                     Dim d = ProgramFixture.Visible(Of WebElement.Editors.Form.FrmSelectLink)()
                     If d Is Nothing OrElse shown IsNot Nothing Then Return
                     Try
                         above = d.TEFilter.Visible AndAlso d.TEFilter.Bottom <= d.TreeList.Top
                         d.TEFilter.Text = "link"
                         shown = AllNodes(d.TreeList.Nodes).Where(Function(n) n.Visible AndAlso n.Nodes.Count = 0).Select(Function(n) n.GetDisplayText(0)).ToList()
                         d.TreeList.FocusedNode = AllNodes(d.TreeList.Nodes).First(Function(n) n.GetDisplayText(0) = "linkdest")
                         d.Bar2.Strip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "Target").PerformClick()
                         onTarget = d.TabControlLink.SelectedTabPage Is d.Tab_Target
                         d.RadioGroupTarget.SelectedIndex = 1
                     Finally
                         d.ButtonOk.PerformClick()
                     End Try
                 End Sub)
        Assert.Equal({"linkdest", "linkfrom"}, shown.OrderBy(Function(n) n))
        Assert.True(above AndAlso onTarget)
        Dim link = pe.PageConnection.Page.FindElementByID(a).Properties("Text").Links.Values.Single()
        Assert.Contains("linkdest", link.GetSitePath(Nothing))
        Assert.Equal("_blank", link.Target.Target)
        Fx.Drive(Sub() Assert.True(WebSite.UIAction.PageEdit.Save(pe)))
        Assert.Contains("_blank", File.ReadAllText(Directory.GetFiles(Tools.Common.GlobalConfiguration.LocalRootPath, "linkfrom.dat", SearchOption.AllDirectories).Single()))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub
    ''' <summary>
    ''' Styles > Link on a text's link: OK puts a page in the link; the dialog opened again on that link (the text,
    ''' as the script hands it, holds its anchor), another page focused, Cancel leaves the link as it was.
    ''' </summary>
    <Fact>
    Public Sub LinkDialogCancelKeepsTheLink()
        JobBSite.Open(Fx)
        JobBSite.NewPage(Fx, "keptdest")
        Dim pe = PageEditorSite.OpenNewPage(Fx, "keptfrom")
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        Fx.Drive(Sub() PageEditorSite.Script(pe).SelectElements(Newtonsoft.Json.JsonConvert.SerializeObject({a}), "BaseDiv", "Text", ""))
        Dim pick = Sub(name As String, button As Func(Of WebElement.Editors.Form.FrmSelectLink, DevExpress.XtraEditors.SimpleButton))
                       Dim done = False
                       Fx.Drive(Sub() BaseForm.CurrentFrmMain.PMTextBBICreateLink.PerformClick(),
                                Sub()
                                    Dim d = ProgramFixture.Visible(Of WebElement.Editors.Form.FrmSelectLink)()
                                    If d Is Nothing OrElse done Then Return
                                    done = True
                                    d.TreeList.FocusedNode = AllNodes(d.TreeList.Nodes).First(Function(n) n.GetDisplayText(0) = name)
                                    button(d).PerformClick()
                                End Sub)
                   End Sub
        pick("keptdest", Function(d) d.ButtonOk)
        Dim text = pe.PageConnection.Page.FindElementByID(a).Properties("Text")
        Dim id = text.Links.Values.Single().ID
        Dim html = "<a href=""" & WebElement.DataType.LocalizableHtml.CreateOelink(id, a, "Text") & """>x</a>"
        Fx.Drive(Sub()
                     PageEditorSite.Script(pe).UpdateTextEdit(a, "Text", "", html)
                     PageEditorSite.Script(pe).SelectElements(Newtonsoft.Json.JsonConvert.SerializeObject({a}), "BaseDiv", "Text", Newtonsoft.Json.JsonConvert.SerializeObject(New With {.Html = html, .FontName = "Arial", .FontSize = "", .ForeColor = ""}))
                 End Sub)
        pick("keptfrom", Function(d) d.ButtonCancel)
        Assert.Contains("keptdest", text.Links(id).GetSitePath(Nothing))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub
End Class
