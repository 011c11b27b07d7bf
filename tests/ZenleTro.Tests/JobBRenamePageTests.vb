Imports ZenleTro
Imports DevExpress.XtraTreeList

''' <summary>
''' C5 rename a page: site tree, page node, "rename" (PMRename opens the in-place editor), the new
''' name entered; the page's files and its links-map entry follow.
''' </summary>
<Collection("Program")>
Public Class JobBRenamePageTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub RenamePageRenamesItsFilesAndLinksMapEntry()
        Dim root As String = JobBSite.Open(Fx)
        Dim page As String = JobBSite.NewPage(Fx, "before")
        Dim tree = JobBSite.SiteTree()
        Dim node = JobBSite.Focus(page)
        Dim nameColumn = tree.TreeListSiteMap.Columns.ColumnByName("ObjectName")
        tree.TreeListSiteMap.FocusedColumn = nameColumn
        Fx.Drive(Sub() tree.PMRename.PerformClick())
        ' The in-place editor's new text, as the tree list hands it on when the edit ends.
        node.SetValue("ObjectName", "after")
        Dim handler = GetType(Controls.CtlSiteMap).GetMethod("TreeList1_CellValueChanged", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Fx.Drive(Sub() handler.Invoke(tree, {tree.TreeListSiteMap, New CellValueChangedEventArgs(nameColumn, node, "after")}))
        Assert.False(File.Exists(Path.Combine(root, "before.dat")))
        Assert.True(File.Exists(Path.Combine(root, "after.dat")))
        Assert.NotNull(tree.GetNodeByPath("after.dat"))
        Dim map = New WebElement.LinksManager.LinksMapConnection(False).LinksMap
        Assert.Contains(map.LinksPagesValues, Function(p) p.DataPagePath = "after.dat")
        Assert.DoesNotContain(map.LinksPagesValues, Function(p) p.DataPagePath = "before.dat")
    End Sub

    <Fact>
    Public Sub RenameToATakenNameIsRefusedAndTheNodeKeepsItsName()
        Dim root As String = JobBSite.Open(Fx)
        JobBSite.NewPage(Fx, "taken")
        Dim page As String = JobBSite.NewPage(Fx, "kept")
        Dim tree = JobBSite.SiteTree()
        Dim node = JobBSite.Focus(page)
        tree.TreeListSiteMap.FocusedColumn = tree.TreeListSiteMap.Columns.ColumnByName("ObjectName")
        Fx.Drive(Sub() tree.PMRename.PerformClick())
        ' The name typed in the in-place editor; ending the edit raises CellValueChanged, whose
        ' refusal cancels the edit.
        Fx.Drive(Sub()
                     tree.TreeListSiteMap.Controls.OfType(Of TextBox)().Single().Text = "taken"
                     tree.TreeListSiteMap.EndCurrentEdit()
                 End Sub)
        Assert.Contains(Fx.Messages, Function(m) m.Contains(Global.ZenleTro.My.Resources.Text.BrilavikError.Err_012010))
        Assert.Equal("kept", tree.GetNode_Name(node))
        Assert.True(File.Exists(Path.Combine(root, "kept.dat")))
    End Sub
End Class
