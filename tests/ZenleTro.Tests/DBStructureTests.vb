Imports System.Reflection
Imports ZenleTro

''' <summary>
''' O2/O3 a dynamic page: Page > Server scripts > PHP, then Ctrl+Alt+D in the page editor opens the page's
''' data structure editor, where items are added; the page is saved with its PHP and the site's structure.
''' </summary>
<Collection("Program")>
Public Class DBStructureTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    Private Shared Function AddNode(tree As DevExpress.XtraTreeList.TreeList, parentTag As Object) As DevExpress.XtraTreeList.Nodes.TreeListNode
        Return AllNodes(tree.Nodes).First(Function(n) n.Tag Is Nothing AndAlso n.ParentNode IsNot Nothing AndAlso n.ParentNode.Tag Is parentTag AndAlso n.GetDisplayText(0) = DB.DBForm.DBFillLists.AddNodeName)
    End Function

    <Fact>
    Public Sub PhpPageGetsItsDataStructure()
        Dim root As String = JobBSite.Open(Fx)
        Dim page As String = JobBSite.NewPage(Fx, "shop")
        Dim editor As Forms.FrmPageEdit = Nothing
        Fx.Drive(Sub() editor = WebSite.UIAction.PageEdit.Open(page, New WebSite.Users.Rights(page, True, True, True, True, True), False))
        Assert.NotNull(editor)

        ' Page > Server scripts > PHP
        Forms.RibbonCore.RPPage.All.StartSelect()
        Dim php = BaseForm.CurrentFrmMain.PMListServerScripts.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Select(Function(l) CType(l.Item, DevExpress.XtraBars.BarButtonItem)).First(Function(i) CType(i.Tag, WebElement.Page.EnuServerSiteScripting) = WebElement.Page.EnuServerSiteScripting.Php)
        Fx.Drive(Sub() php.Down = True)
        Dim ds = editor.PageConnection.Page.DB
        Assert.True(ds.Activated)

        ' Ctrl+Alt+D: the structure editor. "On load actions" makes the page's OnLoad event with its action pack
        ' (the pack's action list confirmed as it is); a filter is added and confirmed as it comes; a table is added
        ' to the site's database (Sources view).
        Dim steps As New Queue(Of String)({"onload", "filter", "table", "close"})
        Fx.Drive(Sub() PressKey(editor, Keys.D, 3),
                 Sub()
                     Dim forms = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList()
                     Dim dbl = forms.OfType(Of DB.DBForm.FrmDBDoubleList).FirstOrDefault()
                     If dbl IsNot Nothing Then dbl.BOk.PerformClick() : Return
                     Dim dlg = forms.OfType(Of DB.DBForm.FrmDBDialogBase).FirstOrDefault()
                     If dlg IsNot Nothing Then AllControls(dlg).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick() : Return
                     Dim frm = forms.OfType(Of DB.DBForm.FrmDBStructureEditor).FirstOrDefault()
                     If frm Is Nothing OrElse steps.Count = 0 Then Return
                     ' Posted: the dialog a step opens runs its own loop after this tick.
                     Select Case steps.Dequeue()
                         Case "onload" : frm.BeginInvoke(Sub() frm.BHandleOnLoad.PerformClick())
                         Case "filter"
                             frm.TLMain.FocusedNode = AddNode(frm.TLMain, ds.DynFilters)
                             frm.BeginInvoke(Sub() GetType(DB.DBForm.FrmDBStructureEditor).GetMethod("TLMain_DoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm.TLMain, EventArgs.Empty}))
                         Case "table"
                             frm.CBShowSrc.Checked = True
                             frm.TLMain.FocusedNode = AddNode(frm.TLMain, DB.DBSrc.DBDatabase.MainDB)
                             frm.BeginInvoke(Sub() GetType(DB.DBForm.FrmDBStructureEditor).GetMethod("TLMain_DoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm.TLMain, EventArgs.Empty}))
                         Case "close" : frm.Close()
                     End Select
                 End Sub)
        Assert.Empty(steps)
        Assert.Equal("EOnLoad", CType(ds.DynEvents.Single(), DB.Actions.DBEvent).Name)
        Assert.Equal("APOnLoad", CType(ds.DynActionPacks.Single(), DB.Actions.DBActionPack).Name)
        Assert.Single(ds.DynFilters)
        Assert.Single(DB.DBSrc.DBDatabase.MainDB.Tables)

        Fx.Drive(Sub() PressKey(editor, Keys.S, 2))
        Assert.True(File.Exists(Path.Combine(root, "Common/DB/DBStructure.dbt")))
        Dim phpFile = Directory.GetFiles(root, "shop*.php", SearchOption.AllDirectories)
        Assert.NotEmpty(phpFile)
        Assert.Contains("WEFiles/Server/DB/OEDB.php", File.ReadAllText(phpFile(0)))
    End Sub
End Class
