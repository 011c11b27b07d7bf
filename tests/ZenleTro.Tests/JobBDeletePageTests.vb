Imports ZenleTro

''' <summary>C7 delete a page: site tree, page node, "delete" button, confirmed; the page goes to the trash.</summary>
<Collection("Program")>
Public Class JobBDeletePageTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub DeletePageMovesItToTheTrash()
        Dim root As String = JobBSite.Open(Fx)
        Dim page As String = JobBSite.NewPage(Fx, "old")
        Dim tree = JobBSite.SiteTree()
        JobBSite.Focus(page)
        Fx.Drive(Sub() tree.BarBtn_Delete.PerformClick())
        Assert.False(File.Exists(Path.Combine(root, page)))
        Assert.NotEmpty(Directory.GetFiles(Path.Combine(root, "Garbage"), "*", SearchOption.AllDirectories))
        Assert.Null(tree.GetNodeByPath(page))
    End Sub
End Class
