Imports ZenleTro

''' <summary>
''' The page's script blocks: the code panel (Page > Source) adds a block and edits it, and lists the
''' page's code block elements. The code editor's script is not here: the tests call its bound object
''' (the CtlCodeEdit) as the script does when the user types.
''' </summary>
<Collection("Program")>
Public Class ScriptBlockTests
    Implements IDisposable
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Fx.Drive(Sub()
                     If BaseForm.CurrentFrmMain.DockPanelCode.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible Then BaseForm.CurrentFrmMain.BBIPageManagementSource.PerformClick()
                     WebSite.UIAction.PageEdit.CloseAll()
                 End Sub)
    End Sub

    Private Shared Function CodeBar(pe As Forms.FrmPageEdit, name As String) As DevExpress.XtraBars.BarItem
        Return pe.CtlCodePageEditor.BarManager.Items.Cast(Of DevExpress.XtraBars.BarItem).Last(Function(i) i.Name = name OrElse i.Caption = name)
    End Function

    ''' <summary>The user types code into the editor shown in the panel, then saves the page.</summary>
    Private Sub WriteAndSave(pe As Forms.FrmPageEdit, code As String)
        Dim editor = pe.CtlCodePageEditor.Controls.OfType(Of CtlCodeEdit)().Single(Function(c) c.Visible)
        Fx.Drive(Sub()
                     editor.JsUpdateSourceCode(code)
                     editor.JsChanged()
                     BaseForm.CurrentFrmMain.BBIPageDocumentSave.PerformClick()
                 End Sub)
    End Sub

    ''' <summary>Add a block (cancelled once, then a JavaScript one at the end of the body), write it, save.</summary>
    <Fact>
    Public Sub CodePanelAddsABlockTheSavedPageHolds()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "scripted")
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBIPageManagementSource.PerformClick())
        Dim add = CodeBar(pe, "BBIAddNewCode")
        Fx.Drive(Sub() add.PerformClick(), Sub() Application.OpenForms.OfType(Of WebElement.Editors.Form.FrmNewScriptBlock)().FirstOrDefault()?.SBCancel.PerformClick())
        Assert.Empty(pe.PageConnection.Page.XBody.Templates("Hidden").Elements)
        Fx.Drive(Sub() add.PerformClick(),
                 Sub()
                     Dim d = Application.OpenForms.OfType(Of WebElement.Editors.Form.FrmNewScriptBlock)().FirstOrDefault()
                     If d Is Nothing Then Return
                     d.TEName.Text = "tracker"
                     d.CBEType.SelectedItem = WebElement.Common.EnuScriptType.Javascript
                     d.CBEPosition.SelectedItem = WebElement.Common.EnuScriptPosition.EndBody
                     d.SBOK.PerformClick()
                 End Sub)
        Dim block = pe.PageConnection.Page.XBody.Templates("Hidden").Elements.Single()
        Dim id = block.ID
        Assert.Equal("tracker", block.Name)
        Assert.True(CodeBar(pe, "tracker").Enabled)
        WriteAndSave(pe, "var tracked = 1;")
        Dim root = Tools.Common.GlobalConfiguration.LocalRootPath
        Dim html = File.ReadAllText(Path.Combine(root, "scripted.htm"))
        Assert.Matches("var tracked = 1;[\s\S]*</body>", html)
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.Close(""))
        JobBSite.Focus("scripted.dat")
        Fx.Drive(Sub() JobBSite.SiteTree().PMOpen.PerformClick())
        Dim reopened = BaseForm.CurrentFrmPageEdit.PageConnection.Page.FindElementByID(id)
        Assert.Equal("var tracked = 1;", CType(CObj(reopened).ScriptBlock, WebElement.Common.ScriptBlock).Code.GetValue(Nothing))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    ''' <summary>
    ''' A code block element dropped on the page: its code dialog opens, gets code and is closed (its
    ''' changes applied); the code panel lists the element under its graphic code and edits it further.
    ''' </summary>
    <Fact>
    Public Sub CodeBlockElementIsWrittenInItsDialogThenInTheCodePanel()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "codeblock")
        Dim written As Boolean
        Tools.Common.ToolsBoxDragData = Tools.Common.MemoryElements.ElementsItems.First(Function(i) i.Type.Name = "WECodeBlock").Type.FullName
        Fx.Drive(Sub()
                     PageEditorSite.Script(pe).AddElementByToolsBox("XBody", "Content", -1, -1, -1, 20, 20)
                     Dim until = Date.Now.AddSeconds(10)
                     While Not written AndAlso Date.Now < until
                         Application.DoEvents()
                     End While
                 End Sub,
                 Sub()
                     Dim d = ProgramFixture.Visible(Of WebElement.Editors.Form.FrmCodeBlock)()
                     If d Is Nothing OrElse written Then Return
                     written = True
                     d.CtlCodeEdit1.JsUpdateSourceCode("<p>one</p>")
                     d.CtlCodeEdit1.JsChanged()
                     d.Close()
                 End Sub)
        Dim id = PageEditorSite.ContentIds(pe).Single()
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBIPageManagementSource.PerformClick())
        Fx.Drive(Sub() CodeBar(pe, pe.PageConnection.Page.FindElementByID(id).Name).PerformClick())
        Assert.Equal("<p>one</p>", pe.CtlCodePageEditor.Controls.OfType(Of CtlCodeEdit)().Single(Function(c) c.Visible).SourceCode)
        WriteAndSave(pe, "<p>made by hand</p>")
        Assert.Contains("<p>made by hand</p>", File.ReadAllText(Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, "codeblock.htm")))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    ''' <summary>
    ''' A script block dropped from the toolbox: its script-block property opens (as the editor's script
    ''' opens a new element's) and shows the block in the code panel.
    ''' </summary>
    <Fact>
    Public Sub ScriptBlockPropertyShowsTheBlockInTheCodePanel()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "blockproperty")
        Tools.Common.ToolsBoxDragData = Tools.Common.MemoryElements.ElementsItems.First(Function(i) i.Type.Name = "WEScriptHidden").Type.FullName
        Fx.Drive(Sub()
                     PageEditorSite.Script(pe).AddElementByToolsBox("XBody", "Content", -1, -1, -1, 20, 20)
                     Dim until = Date.Now.AddSeconds(5)
                     While Not pe.CtlCodePageEditor.Activated AndAlso Date.Now < until
                         Application.DoEvents()
                     End While
                 End Sub)
        Dim id = pe.PageConnection.Page.GetElementsCache(False).Single(Function(e) e.UniqueName = "WEScriptHidden").ID
        Assert.True(BaseForm.CurrentFrmMain.DockPanelCode.Contains(pe.CtlCodePageEditor))
        Assert.Equal(id, pe.CtlCodePageEditor.Controls.OfType(Of CtlCodeEdit)().Single(Function(c) c.Visible).ElementID)
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

End Class
