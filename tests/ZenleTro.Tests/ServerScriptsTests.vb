Imports ZenleTro

''' <summary>Page > Server scripts: the menu of the page's server language, filled when the page's editor becomes the current one.</summary>
<Collection("Program")>
Public Class ServerScriptsTests
    Implements IDisposable
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.CloseAll())
    End Sub

    <Fact>
    Public Sub OpenedPageFillsTheMenuThatMakesThePagePhp()
        ' Emptied, so that only the opening of the page fills it again.
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.ClearAllItemInPopupMenu(BaseForm.CurrentFrmMain.PMListServerScripts))
        Dim pe = PageEditorSite.OpenNewPage(Fx, "dynamic")
        Dim php = BaseForm.CurrentFrmMain.PMListServerScripts.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Select(Function(l) l.Item).Single(Function(i) CType(i.Tag, WebElement.Page.EnuServerSiteScripting) = WebElement.Page.EnuServerSiteScripting.Php)
        Fx.Drive(Sub() CType(php, DevExpress.XtraBars.BarButtonItem).Down = True)
        Assert.Equal(WebElement.Page.EnuServerSiteScripting.Php, pe.PageConnection.Page.ServerSiteScripting)
        Fx.Drive(Sub() Assert.True(WebSite.UIAction.PageEdit.Save(pe)))
        Assert.True(File.Exists(Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, "dynamic.php")))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

End Class
