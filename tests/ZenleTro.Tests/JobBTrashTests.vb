Imports ZenleTro

''' <summary>
''' The recent projects list (its paths are stored with backslashes) and the trash with two pages
''' (restore one, empty), and a page restored beside its own copy.
''' </summary>
<Collection("Program")>
Public Class JobBTrashTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub RecentProjectOpensByItsStoredBackslashPath()
        Dim stored As String = Path.Combine(Fx.Project(), "Site1.ope").Replace("/", "\")
        Dim ok As Boolean
        Fx.Drive(Sub() ok = WebSite.WebSite.Open(stored, False))
        Assert.True(ok, String.Join(vbLf, Fx.Messages))
        Assert.Equal("Site1", Tools.Common.GlobalConfiguration.SiteName)
    End Sub

    <Fact>
    Public Sub TrashRestoresOnePageAndEmptiesTheOther()
        Dim root As String = JobBSite.Open(Fx)
        Dim pages = {JobBSite.NewPage(Fx, "trashA"), JobBSite.NewPage(Fx, "trashB")}
        Dim tree = JobBSite.SiteTree()
        For Each page In pages
            JobBSite.Focus(page)
            Fx.Drive(Sub() tree.BarBtn_Delete.PerformClick())
        Next
        Dim count As Integer = -1, done As Boolean
        Fx.Drive(Sub() Fx.Main.BBIProjectPagesTrash.PerformClick(),
                 Sub()
                     Dim frm = Application.OpenForms.OfType(Of Forms.FrmGarbage)().FirstOrDefault()
                     If frm Is Nothing OrElse Not frm.Visible OrElse done Then Return
                     done = True
                     count = frm.TreeListGarbage.Nodes.Count
                     Dim first = frm.TreeListGarbage.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().First(Function(n) CStr(n.GetValue(frm.NameObject)) = "trashA")
                     frm.TreeListGarbage.FocusedNode = first
                     frm.BarButtonItemRestore.PerformClick()
                     frm.BarButtonItemDeleteAll.PerformClick()
                     frm.SBClose.PerformClick()
                 End Sub)
        Assert.Equal(2, count)
        Assert.True(File.Exists(Path.Combine(root, pages(0))), String.Join(vbLf, Fx.Messages))
        Assert.False(File.Exists(Path.Combine(root, pages(1))))
        Assert.Empty(Directory.GetFileSystemEntries(Path.Combine(root, "Garbage"), "*", SearchOption.AllDirectories).Where(Function(f) f.Contains("trash")))
    End Sub

    ''' <summary>A page restored beside a page of its name comes back as its copy, in the site tree and the links map.</summary>
    <Fact>
    Public Sub TrashRestoresAPageBesideItsOwnCopy()
        JobBSite.Open(Fx)
        Dim tree = JobBSite.SiteTree()
        JobBSite.Focus(JobBSite.NewPage(Fx, "twin"))
        Fx.Drive(Sub() tree.BarBtn_Delete.PerformClick())
        JobBSite.NewPage(Fx, "twin")
        Dim done As Boolean
        Fx.Drive(Sub() Fx.Main.BBIProjectPagesTrash.PerformClick(),
                 Sub()
                     Dim frm = Application.OpenForms.OfType(Of Forms.FrmGarbage)().FirstOrDefault()
                     If frm Is Nothing OrElse Not frm.Visible Then Return
                     ' A close that threw leaves the trash open: ended here, so the test fails instead of waiting.
                     If done Then frm.Dispose() : Return
                     done = True
                     frm.TreeListGarbage.FocusedNode = frm.TreeListGarbage.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().First(Function(n) CStr(n.GetValue(frm.NameObject)) = "twin")
                     frm.BarButtonItemRestore.PerformClick()
                     frm.SBClose.PerformClick()
                 End Sub)
        Assert.NotNull(New WebElement.LinksManager.LinksMapConnection(False).LinksMap.FindLinksPage("Copy of twin.dat"))
        Assert.NotNull(tree.GetNodeByPath("Copy of twin.dat"))
    End Sub
End Class
