Imports ZenleTro

''' <summary>The page editor's jobs of the Page ribbon's management group and the Selection ribbon's size menu.</summary>
<Collection("Program")>
Public Class PageRibbonTests
    Implements IDisposable
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.CloseAll())
    End Sub

    <Fact>
    Public Sub SizeAutoMakesTheWidthAuto()
        Dim main = BaseForm.CurrentFrmMain
        Dim pe = PageEditorSite.OpenNewPage(Fx, "sizeauto")
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        PageEditorSite.SelectIds(Fx, pe, a)
        Fx.Drive(Sub()
                     CType(main.BBISizeWidth.Links(0), DevExpress.XtraBars.BarButtonItemLink).ShowPopup()
                     main.PMElemSizeBCIAuto.PerformClick()
                     main.PMElemSize.HidePopup()
                 End Sub)
        Assert.Equal("auto", pe.PageConnection.Page.FindElementByID(a).StylesSkin.BaseDiv(pe.MediaKey).Width.ToCss())
        Assert.True(main.PMElemSizeBCIAuto.Checked)
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    ''' <summary>A second language, as the settings' language tab adds it (then reloads the menu), for one page.</summary>
    <Fact>
    Public Sub LanguageMenuChangesThePagesLanguage()
        Dim main = BaseForm.CurrentFrmMain
        Dim pe = PageEditorSite.OpenNewPage(Fx, "language")
        Dim langs = Tools.Common.GlobalConfiguration.ListLanguage
        Dim en = langs.GetDefaultLanguage()
        langs.AddLanguage("Deutsch", "DE", en.FlagImageSrc, en.FlagImageSrc32)
        Try
            Fx.Drive(Sub() Forms.RibbonCore.RPPage.PMLanguage.Reload(main.BBIPageManagementLanguage))
            Assert.Equal(DevExpress.XtraBars.BarItemVisibility.Always, main.BBIPageManagementLanguage.Visibility)
            Fx.Drive(Sub()
                         CType(main.BBIPageManagementLanguage.Links(0), DevExpress.XtraBars.BarButtonItemLink).ShowPopup()
                         main.PMLanguage.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).Single(Function(l) l.Item.Caption = "Deutsch").Item.PerformClick()
                         main.PMLanguage.HidePopup()
                     End Sub)
            Assert.Equal("DE", pe.PageConnection.Page.Culture)
            Assert.Equal("", PageEditorSite.ErrorReports(Fx))
        Finally
            langs.ListLanguage.Remove(langs.GetLanguage("DE"))
            Fx.Drive(Sub() Forms.RibbonCore.RPPage.PMLanguage.Reload(main.BBIPageManagementLanguage))
        End Try
    End Sub

    <Fact>
    Public Sub SectionsDialogSetsTheHeadersHeight()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "sections")
        Dim closed As Boolean
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBIPageManagementSections.PerformClick(),
                 Sub()
                     Dim d = ProgramFixture.Visible(Of Forms.FrmPageSection)()
                     If d Is Nothing OrElse closed Then Return
                     closed = True
                     d.CtlSectionEdit.TabControl.SelectedTabPage = d.CtlSectionEdit.TabPageTop
                     d.CtlSectionEdit.CtlSectionDataTop.SPSize.EditValue = 80
                     d.Btn_Close.PerformClick()
                 End Sub)
        Dim top = pe.PageConnection.Page.XBody.SectionsMedia.GetSectionsData("DEFAULT").GetSectionData(WebElement.Common.SectionsData.EnuPanelName.Top)
        Assert.Equal("80px", top.CssSize().ToCss())
        Assert.True(pe.PageUpdated)
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub
End Class
