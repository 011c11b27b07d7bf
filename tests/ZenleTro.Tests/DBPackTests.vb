Imports System.Reflection
Imports ZenleTro

''' <summary>
''' O4 packs of a dynamic page: action packs made in the structure editor (Ctrl+Alt+D, FrmDBDoubleList), then the
''' page's dynamic structure saved as a reusable pack (Ctrl+Alt+P, FrmDBEditPackInfo) into the user's pack folder.
''' </summary>
<Collection("Program")>
Public Class DBPackTests
    Implements IDisposable
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.CloseAll())
    End Sub

    <Fact>
    Public Sub TwoActionPacksAreSavedAsAPack()
        Dim editor = PageEditorSite.OpenNewPage(Fx, "packs")
        Forms.RibbonCore.RPPage.All.StartSelect()
        Dim php = BaseForm.CurrentFrmMain.PMListServerScripts.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Select(Function(l) CType(l.Item, DevExpress.XtraBars.BarButtonItem)).First(Function(i) CType(i.Tag, WebElement.Page.EnuServerSiteScripting) = WebElement.Page.EnuServerSiteScripting.Php)
        Fx.Drive(Sub() php.Down = True)
        Dim ds = editor.PageConnection.Page.DB

        ' Ctrl+Alt+D: "On load actions" makes APOnLoad (its action list confirmed empty), Clone makes a second pack.
        Dim steps As New Queue(Of String)({"onload", "clone", "close"})
        Fx.Drive(Sub() PressKey(editor, Keys.D, 3),
                 Sub()
                     Dim dbl = ProgramFixture.Visible(Of DB.DBForm.FrmDBDoubleList)()
                     If dbl IsNot Nothing Then dbl.BOk.PerformClick() : Return
                     Dim frm = ProgramFixture.Visible(Of DB.DBForm.FrmDBStructureEditor)()
                     If frm Is Nothing OrElse steps.Count = 0 Then Return
                     Select Case steps.Dequeue()
                         Case "onload" : frm.BeginInvoke(Sub() frm.BHandleOnLoad.PerformClick())
                         Case "clone"
                             frm.TLMain.FocusedNode = DB.DBForm.DBFillLists.FindNodeWithObject(frm.TLMain, ds.DynActionPacks(0))
                             frm.BClone.PerformClick()
                         Case "close" : frm.Close()
                     End Select
                 End Sub)
        Assert.Equal(2, ds.DynActionPacks.Count)

        ' Ctrl+Alt+P with nothing selected: the whole structure (Yes); OK without a name is refused, then a name and category.
        Dim names As New Queue(Of String)({"", "Basket"})
        Dim okInside As Boolean
        Fx.Drive(Sub() PressKey(editor, Keys.P, 3),
                 Sub()
                     Dim info = ProgramFixture.Visible(Of DB.DBForm.FrmDBEditPackInfo)()
                     If info Is Nothing OrElse names.Count = 0 Then Return
                     okInside = info.ClientRectangle.Contains(info.RectangleToClient(info.BOk.Parent.RectangleToScreen(info.BOk.Bounds)))
                     info.TName.Text = names.Dequeue()
                     info.TCategory.Text = "Shop"
                     info.BeginInvoke(Sub() info.BOk.PerformClick())
                 End Sub)
        Assert.True(okInside, "the dialog's OK lies outside it")
        Assert.Contains(Fx.Messages, Function(m) m.Contains(Global.ZenleTro.My.Resources.Text.Other._0199))
        Dim pk = Path.Combine(DB.Packs.DBPackManager.DefaultPackFolder().Replace("\", "/"), "User/Shop/Basket.pk1")
        Dim stored = DB.Packs.DBPackStored.LoadFromFile(pk, False)
        Assert.NotEmpty(stored.PackSerialized)
        Assert.Equal(stored.Info.UniqueID, ds.LastCreatedPackID)
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    ''' <summary>The debug panel's Tools > Data edit viewer: the data edit JSON of the selected elements.</summary>
    <Fact>
    Public Sub DataEditViewerShowsTheSelectedElements()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "dataedit")
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        Dim b = PageEditorSite.Drop(Fx, pe, "WEText")
        PageEditorSite.SelectIds(Fx, pe, a, b)
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.CtlDebugJS.BBIDataEditViewer.PerformClick())
        Dim viewer = Global.ZenleTro.My.MyProject.Forms.FrmDataEditViewer
        Try
            Assert.True(viewer.Visible)
            ' Its activation, as the window system reports it (Mono with no window manager does not).
            GetType(Forms.FrmDataEditViewer).GetMethod("FrmDataEditViewer_Activated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(viewer, {viewer, EventArgs.Empty})
            Assert.Contains(a, viewer.MemoData.Text)
            Assert.Contains(b, viewer.MemoData.Text)
        Finally
            Fx.Drive(Sub() viewer.Close())
        End Try
    End Sub

End Class
