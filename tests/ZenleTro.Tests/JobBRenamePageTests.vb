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
End Class
