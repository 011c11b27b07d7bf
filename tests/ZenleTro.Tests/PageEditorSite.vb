Imports ZenleTro

''' <summary>
''' The page editor's jobs: a page opened from the site tree (node, "open"), and the calls the editor's
''' script makes on the view's bound object (PageEditFromJs): a toolbox item dropped on the page's
''' content, a click that selects elements.
''' </summary>
Friend Module PageEditorSite

    ''' <summary>A new page of the open project, opened from the site tree; its editor.</summary>
    Friend Function OpenNewPage(fx As ProgramFixture, name As String) As Forms.FrmPageEdit
        JobBSite.Open(fx)
        Dim page As String = JobBSite.NewPage(fx, name)
        JobBSite.Focus(page)
        fx.Drive(Sub() JobBSite.SiteTree().PMOpen.PerformClick())
        Dim pe = BaseForm.CurrentFrmPageEdit
        Assert.Equal(page, pe.DataPagePath)
        Return pe
    End Function

    Friend Function Script(pe As Forms.FrmPageEdit) As Forms.PageEditFromJs
        Return CType(pe.BrowserEditor.BoundObject, Forms.PageEditFromJs)
    End Function

    ''' <summary>A toolbox item (pressed, then dropped on the page's content); the new element's id.</summary>
    Friend Function Drop(fx As ProgramFixture, pe As Forms.FrmPageEdit, typeName As String) As String
        Dim before = ContentIds(pe)
        Tools.Common.ToolsBoxDragData = Tools.Common.MemoryElements.ElementsItems.First(Function(i) i.Type.Name = typeName).Type.FullName
        fx.Drive(Sub() Script(pe).AddElementByToolsBox("XBody", "Content", -1, -1, -1, 20, 20))
        Return ContentIds(pe).Single(Function(id) Not before.Contains(id))
    End Function

    ''' <summary>A click on elements of the page, as the script reports it.</summary>
    Friend Sub SelectIds(fx As ProgramFixture, pe As Forms.FrmPageEdit, ParamArray ids As String())
        fx.Drive(Sub() Script(pe).SelectElements(Newtonsoft.Json.JsonConvert.SerializeObject(ids), "BaseDiv", "", ""))
    End Sub

    Friend Function ContentIds(pe As Forms.FrmPageEdit) As List(Of String)
        Return pe.PageConnection.Page.XBody.Templates("Content").Elements.Select(Function(el) el.ID).ToList()
    End Function

    ''' <summary>A key of the page editor, as its browser hands it on (Modifiers: 1 Alt, 2 Ctrl).</summary>
    Friend Sub PressKey(editor As Forms.FrmPageEdit, key As Keys, modifiers As Integer)
        GetType(Forms.FrmPageEdit).GetMethod("WebBrowser_BrowserKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(editor, {editor.BrowserEditor, New CefSharp.BrowserKeyEventArgs(0, key, modifiers)})
    End Sub

    ''' <summary>A control and every control within it.</summary>
    Friend Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>Tree nodes and every node below them.</summary>
    Friend Function AllNodes(nodes As DevExpress.XtraTreeList.Nodes.TreeListNodes) As IEnumerable(Of DevExpress.XtraTreeList.Nodes.TreeListNode)
        Return nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode).SelectMany(Function(n) {n}.Concat(AllNodes(n.Nodes)))
    End Function

    Friend Function ErrorReports(fx As ProgramFixture) As String
        Return String.Join(vbLf, fx.Messages.Where(Function(m) m.StartsWith("error report")))
    End Function

End Module
