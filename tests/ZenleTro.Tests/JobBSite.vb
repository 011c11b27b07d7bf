Imports ZenleTro

''' <summary>
''' jobB: the website project the site-tree, preview and publish tests work on, made once by the
''' program's own WebSite.Create (solo work, the bundled default model, English), then opened.
''' </summary>
Friend Module JobBSite

    Private _Root As String

    ''' <summary>The open project's root folder; creates and opens it on first use.</summary>
    Friend Function Open(fx As ProgramFixture) As String
        If _Root IsNot Nothing AndAlso Tools.Common.GlobalConfiguration IsNot Nothing AndAlso Tools.Common.GlobalConfiguration.LocalRootPath = _Root Then Return _Root
        Dim parent As String = Path.Combine(fx.Temp, "sitesB")
        Directory.CreateDirectory(parent)
        Dim en As New WebSite.Config.Language("English", "EN", "EN", Flag(Global.ZenleTro.My.Resources.Image.Flag.ResourceManager), Flag(Global.ZenleTro.My.Resources.Image.Flag32.ResourceManager), True, True)
        Dim ok As Boolean
        fx.Drive(Sub() ok = WebSite.WebSite.Create(parent, "SiteB" & Guid.NewGuid().ToString("N").Substring(0, 6), en, New List(Of WebSite.Config.Language), Nothing))
        Assert.True(ok, String.Join(vbLf, fx.Messages))
        _Root = Tools.Common.GlobalConfiguration.LocalRootPath
        Return _Root
    End Function

    ''' <summary>
    ''' A new page at the root, as the new-page command makes it (WorkingSystem.PageNew), saved with
    ''' its HTML (WorkingSystem.PageSave, links map included); the site tree is then refreshed. The
    ''' page editor is not opened. Returns the page's data path.
    ''' </summary>
    Friend Function NewPage(fx As ProgramFixture, name As String) As String
        Dim conn = Tools.Common.GlobalConfiguration.WorkingSystem.PageNew("", name & ".dat")
        Assert.NotNull(conn)
        fx.Drive(Sub() Assert.True(Tools.Common.GlobalConfiguration.WorkingSystem.PageSave(conn, True, True, True)))
        fx.Drive(Sub() SiteTree().Refresh())
        Return conn.DataPagePath
    End Function

    Private Function Flag(resources As Resources.ResourceManager) As Drawing.Image
        Return CType(resources.GetObject("flag_great_britain"), Drawing.Image)
    End Function

    Friend Function SiteTree() As Controls.CtlSiteMap
        Return BaseForm.CurrentFrmMain.CtldXSiteMap
    End Function

    ''' <summary>Focuses a node of the site tree as a click does; Nothing is the root.</summary>
    Friend Function Focus(Optional nodePath As String = Nothing) As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim tree = SiteTree()
        Dim node = If(nodePath Is Nothing, tree.TreeListSiteMap.Nodes(0), tree.GetNodeByPath(nodePath))
        Assert.NotNull(node)
        tree.TreeListSiteMap.FocusedNode = node
        Return node
    End Function

End Module
