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

    Private Shared Function Visible(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
    End Function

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
                     Dim dbl = Visible(Of DB.DBForm.FrmDBDoubleList)()
                     If dbl IsNot Nothing Then dbl.BOk.PerformClick() : Return
                     Dim frm = Visible(Of DB.DBForm.FrmDBStructureEditor)()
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
                     Dim info = Visible(Of DB.DBForm.FrmDBEditPackInfo)()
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

    ''' <summary>The DB dialogs' captions: none is made from its control's name ("B add page" for BAddPage).</summary>
    <Fact>
    Public Sub DBDialogsHaveNoCaptionsMadeFromControlNames()
        Dim fromName = Function(text As String, name As String) text IsNot Nothing AndAlso name IsNot Nothing AndAlso text.Length > 2 AndAlso
                           (String.Equals(text.Replace(" ", ""), name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals("Frm" & text.Replace(" ", ""), name, StringComparison.OrdinalIgnoreCase))
        Dim bad As New List(Of String)
        For Each t In {GetType(DB.DBForm.FrmDBEditPackInfo), GetType(DB.DBForm.FrmDBDoubleList), GetType(DB.DBForm.FrmDBActionRead), GetType(DB.DBForm.FrmDBDisplayPackInfo),
                       GetType(DB.DBForm.FrmDBStructureEditor), GetType(DB.DBForm.FrmDBConn), GetType(DB.DBForm.CtlDBConn), GetType(DB.DBForm.CtlDBTreeSrc)}
            Dim ctor = t.GetConstructors(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).First()
            Dim dlg As Control = Nothing
            Fx.Drive(Sub() dlg = CType(ctor.Invoke(ctor.GetParameters().Select(Function(p) If(p.HasDefaultValue, p.DefaultValue, Nothing)).ToArray()), Control))
            If fromName(dlg.Text, t.Name) Then bad.Add(t.Name)
            For Each f In t.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                Dim o = f.GetValue(dlg)
                Dim item = TryCast(o, DevExpress.XtraLayout.LayoutControlItem)
                If item IsNot Nothing AndAlso item.TextVisible AndAlso item.Control IsNot Nothing AndAlso fromName(item.Text, item.Control.Name) Then bad.Add(item.Text)
                If TypeOf o Is Control AndAlso fromName(CType(o, Control).Text, CType(o, Control).Name) Then bad.Add(CType(o, Control).Text)
                If TypeOf o Is ToolStripItem AndAlso fromName(CType(o, ToolStripItem).Text, CType(o, ToolStripItem).Name) Then bad.Add(CType(o, ToolStripItem).Text)
            Next
            dlg.Dispose()
        Next
        Assert.Empty(bad)
    End Sub

End Class
