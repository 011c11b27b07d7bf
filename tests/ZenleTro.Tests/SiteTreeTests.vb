Imports ZenleTro

''' <summary>
''' The site tree's add, duplicate and sitemap jobs (C1, C2, C8, I4), driven through its buttons and dialogs as a user
''' clicks them, and the tree's toolbar state on the root.
''' </summary>
<Collection("Program")>
Public Class SiteTreeTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    ''' <summary>Clicks a tree button, fills the dialog of type T once with fill, then saves the open pages (Site > Pages > Save all).</summary>
    Private Sub AddThroughDialog(Of T As Form)(button As DevExpress.XtraBars.BarItem, fill As Action(Of T))
        Dim answered As Boolean
        Fx.Drive(Sub() button.PerformClick(),
                 Sub()
                     Dim frm = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                     If frm Is Nothing OrElse Not frm.Visible OrElse answered Then Return
                     answered = True
                     fill(frm)
                 End Sub)
        Assert.True(answered)
        Fx.Drive(Sub() Fx.Main.BBIProjectPagesSaveAll.PerformClick())
    End Sub

    <Fact>
    Public Sub AddPageOnTheRootMakesThePage()
        Dim root As String = JobBSite.Open(Fx)
        JobBSite.Focus()
        AddThroughDialog(Of Forms.FrmCreatePage)(JobBSite.SiteTree().BarBtnItem_addFile,
                                                 Sub(frm)
                                                     frm.Txt_PageFileName.Text = "news"
                                                     frm.Btn_Ok.PerformClick()
                                                 End Sub)
        Assert.True(File.Exists(Path.Combine(root, "news.dat")))
        Assert.True(File.Exists(Path.Combine(root, "news.htm")))
    End Sub

    <Fact>
    Public Sub NewPageOnTheRootRefusesATakenName()
        Dim root As String = JobBSite.Open(Fx)
        JobBSite.NewPage(Fx, "taken")
        Dim before As Date = File.GetLastWriteTimeUtc(Path.Combine(root, "taken.dat"))
        JobBSite.Focus()
        Fx.Messages.Clear()
        Dim result As DialogResult
        AddThroughDialog(Of Forms.FrmCreatePage)(JobBSite.SiteTree().BarBtnItem_addFile,
                                                 Sub(frm)
                                                     frm.Txt_PageFileName.Text = "taken"
                                                     frm.Btn_Ok.PerformClick()
                                                     result = frm.DialogResult
                                                     frm.Btn_Cancel.PerformClick()
                                                 End Sub)
        Assert.Single(Fx.Messages)
        Assert.NotEqual(DialogResult.OK, result)
        Assert.Equal(before, File.GetLastWriteTimeUtc(Path.Combine(root, "taken.dat")))
    End Sub

    ''' <summary>New page in a folder holding page.dat offers a free name (a hung search ends when the timer deletes page.dat).</summary>
    <Fact>
    Public Sub NewPageInAFolderHoldingPageOffersAFreeName()
        Dim root As String = JobBSite.Open(Fx)
        Dim folder As String = "pages" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim taken As String = Path.Combine(root, folder, "page.dat")
        Directory.CreateDirectory(Path.GetDirectoryName(taken))
        File.WriteAllText(taken, "")
        Fx.Drive(Sub() JobBSite.SiteTree().Refresh())
        JobBSite.Focus(folder)
        Dim offered As String = Nothing
        Using New Threading.Timer(Sub() File.Delete(taken), Nothing, 20000, Threading.Timeout.Infinite)
            AddThroughDialog(Of Forms.FrmCreatePage)(JobBSite.SiteTree().BarBtnItem_addFile,
                                                     Sub(frm)
                                                         offered = frm.Txt_PageFileName.Text
                                                         frm.Btn_Cancel.PerformClick()
                                                     End Sub)
        End Using
        Assert.Equal("page (1)", offered)
    End Sub

    ''' <summary>A folder with no earlier copy in the trash is deleted from the tree; the other pages stay in the links map.</summary>
    <Fact>
    Public Sub DeleteFolderKeepsTheOtherPagesInTheLinksMap()
        Dim root As String = JobBSite.Open(Fx)
        Dim page As String = JobBSite.NewPage(Fx, "stays")
        Dim folder As String = "gone" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Directory.CreateDirectory(Path.Combine(root, folder))
        Fx.Drive(Sub() JobBSite.SiteTree().Refresh())
        JobBSite.Focus(folder)
        Fx.Drive(Sub() JobBSite.SiteTree().BarBtn_Delete.PerformClick())
        Assert.False(Directory.Exists(Path.Combine(root, folder)))
        Assert.NotNull(New WebElement.LinksManager.LinksMapConnection(False).LinksMap.FindLinksPage(page))
    End Sub

    <Fact>
    Public Sub AddTemplateMakesItInTheTemplatesFolder()
        Dim root As String = JobBSite.Open(Fx)
        JobBSite.Focus()
        AddThroughDialog(Of Forms.FrmCreateTemplatePage)(JobBSite.SiteTree().BarBtnItem_Template,
                                                         Sub(frm)
                                                             frm.Txt_TemplateFileName.Text = "layout"
                                                             frm.Btn_Ok.PerformClick()
                                                         End Sub)
        Assert.True(File.Exists(Path.Combine(root, "Templates", "layout.tdat")))
    End Sub

    <Fact>
    Public Sub DuplicatePageMakesACopyBesideIt()
        Dim root As String = JobBSite.Open(Fx)
        Dim page As String = JobBSite.NewPage(Fx, "orig")
        Dim tree = JobBSite.SiteTree()
        JobBSite.Focus(page)
        Fx.Drive(Sub() tree.BBIDuplicate.PerformClick())
        Dim copies = Directory.GetFiles(root, "*orig.dat").Where(Function(f) Path.GetFileName(f) <> "orig.dat").ToList()
        Assert.Single(copies)
        Assert.NotNull(tree.GetNodeByPath(Path.GetFileName(copies(0))))
    End Sub

    <Fact>
    Public Sub RootTakesTheAddMenuButNotDelete()
        JobBSite.Open(Fx)
        Dim tree = JobBSite.SiteTree()
        JobBSite.Focus(JobBSite.NewPage(Fx, "any"))
        JobBSite.Focus()
        Assert.True(tree.BarSubAdd.Enabled)
        Assert.False(tree.BarBtn_Delete.Enabled)
        Assert.False(tree.BarSubDuplicate.Enabled)
    End Sub

    <Fact>
    Public Sub OpeningTheSitemapNodeWritesTheSitemap()
        Dim root As String = JobBSite.Open(Fx)
        JobBSite.NewPage(Fx, "mapped")
        Dim sitemap As String = Path.Combine(root, "sitemap.xml")
        File.Delete(sitemap)
        Dim tree = JobBSite.SiteTree()
        tree.TreeListSiteMap.FocusedNode = tree.TreeListSiteMap.Nodes(0).Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().First(Function(n) n.GetDisplayText("TypeNode") = "SiteMap")
        Fx.Drive(Sub() tree.PMOpen.PerformClick())
        Assert.Contains("mapped.htm</loc>", File.ReadAllText(sitemap))
    End Sub
End Class
