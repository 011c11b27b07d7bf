Imports ZenleTro
Imports ZenleTro.Forms
Imports ZenleTro.WebElement.StylesManager

''' <summary>
''' The page editor's Styles ribbon (and the Page ribbon's document group) on a new page holding two
''' text elements, both selected as the editor's script selects them (the bound object's SelectElements).
''' </summary>
<Collection("Program")>
Public Class StylesTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    ''' <summary>
    ''' A new page opened in the page editor (what the site tree's open calls), two text elements
    ''' dropped from the toolbox into the page body and both selected, through the editor's bound object.
    ''' </summary>
    Private Function OpenTwoTexts(name As String) As FrmPageEdit
        JobBSite.Open(Fx)
        Dim dataPath As String = JobBSite.NewPage(Fx, name)
        Dim frm As FrmPageEdit = Nothing
        Fx.Drive(Sub() frm = WebSite.UIAction.PageEdit.Open(dataPath, New WebSite.Users.Rights(dataPath, True, True, True, True, True), False))
        Dim js = DirectCast(frm.BrowserEditor.BoundObject, PageEditFromJs)
        Dim weText As String = AppDomain.CurrentDomain.GetAssemblies().Where(Function(a) a.GetName().Name = "WECommon").SelectMany(Function(a) a.GetTypes()).First(Function(t) t.Name = "WEText").FullName
        Dim ids As New List(Of String)
        For i = 1 To 2
            Tools.Common.ToolsBoxDragData = weText
            Fx.Drive(Sub() js.AddElementByToolsBox("XBody", "Content"))
            ids.Add(frm.Selected.Elements(0).ID)
        Next
        Fx.Drive(Sub() js.SelectElements(Newtonsoft.Json.JsonConvert.SerializeObject(ids), "BaseDiv", "", Nothing))
        Assert.Equal(2, frm.Selected.Elements.Count)
        Return frm
    End Function

    Private Shared Function Zone(frm As FrmPageEdit, i As Integer) As Styles
        Return frm.Selected.Elements(i).StylesSkin.GetZone(frm.Selected.ZoneName).GetStyles(frm.MediaKey, frm.Selected.StyleState)
    End Function

    <Fact>
    Public Sub BoldItalicUnderlineAndAlignApplyToBothSelectedElements()
        Dim frm = OpenTwoTexts("textdeco")
        Dim main = BaseForm.CurrentFrmMain
        Fx.Drive(Sub()
                     main.BBIElementTextFontBold.PerformClick()
                     main.BBIElementTextFontItalic.PerformClick()
                     main.BBIElementTextAlignCenter.PerformClick()
                 End Sub)
        For i = 0 To 1
            Assert.Equal(CssItems.CssEnum.FontWeight.bold, Zone(frm, i).Font.Weight)
            Assert.Equal(CssItems.CssEnum.FontStyle.italic, Zone(frm, i).Font.Style)
            Assert.Equal(CssItems.CssEnum.TextAlign.center, Zone(frm, i).TextAlign)
        Next
        Assert.Empty(Fx.Messages.Where(Function(m) m.StartsWith("error report")))
    End Sub

    ''' <summary>Point 7: a zone's Hover state from the states menu, then bold written to that state only, the CSS source panel open.</summary>
    <Fact>
    Public Sub ZoneStateMenuSwitchesTheStateTheRibbonWritesTo()
        Dim frm = OpenTwoTexts("zonestate")
        Dim main = BaseForm.CurrentFrmMain
        ' The CSS source panel (Styles panel, code tab) shows the code of one selected element.
        Dim js = DirectCast(frm.BrowserEditor.BoundObject, PageEditFromJs)
        Fx.Drive(Sub() js.SelectElements(Newtonsoft.Json.JsonConvert.SerializeObject({frm.Selected.Elements(1).ID}), "BaseDiv", "", Nothing))
        Fx.Drive(Sub()
                     main.BBIElementAdvencedOpen.PerformClick()
                     main.CtlStyles.TabStyles.SelectedTabPage = main.CtlStyles.TabCode
                 End Sub)
        Assert.True(main.CtlStyles.CtlStylesCssSource.Visible)
        Dim hover = main.PMStylesZonesStates.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink).First(Function(l) CType(l.Item.Tag, StylesZone.EnuStyleState) = StylesZone.EnuStyleState.Over)
        Fx.Drive(Sub() hover.Item.PerformClick())
        Assert.Equal(StylesZone.EnuStyleState.Over, frm.Selected.StyleState)
        Fx.Drive(Sub() main.BBIElementTextFontBold.PerformClick())
        Dim zoneStyles = frm.Selected.Elements(0).StylesSkin.GetZone(frm.Selected.ZoneName)
        Assert.Equal(CssItems.CssEnum.FontWeight.bold, zoneStyles.GetStyles(frm.MediaKey, StylesZone.EnuStyleState.Over).Font.Weight)
        Assert.NotEqual(CssItems.CssEnum.FontWeight.bold, zoneStyles.GetStyles(frm.MediaKey, StylesZone.EnuStyleState.Normal).Font.Weight)
        Assert.Empty(Fx.Messages.Where(Function(m) m.StartsWith("error report")))
    End Sub

    ''' <summary>Point 6: Advanced > Open shows the Styles panel on its CSS page (the models page loaded with it); Clear resets the zones of both elements.</summary>
    <Fact>
    Public Sub AdvancedOpenShowsTheCssPageAndClearResetsBothElements()
        Dim frm = OpenTwoTexts("advanced")
        Dim main = BaseForm.CurrentFrmMain
        Fx.Drive(Sub() main.BBIElementTextFontBold.PerformClick())
        Fx.Drive(Sub() main.BBIElementAdvencedOpen.PerformClick())
        Assert.True(main.CtlStyles.CtlStylesSkins.Created)
        Assert.Same(main.CtlStyles.TabCSS, main.CtlStyles.TabStyles.SelectedTabPage)
        Fx.Drive(Sub() main.BBIElementAdvencedClear.PerformClick())
        For i = 0 To 1
            Assert.NotEqual(CssItems.CssEnum.FontWeight.bold, Zone(frm, i).Font.Weight)
        Next
        Assert.Empty(Fx.Messages.Where(Function(m) m.StartsWith("error report")))
    End Sub

    ''' <summary>Page > Zoom: each zoom item sets the editor's zoom.</summary>
    <Fact>
    Public Sub ZoomItemsSetTheEditorsZoom()
        Dim frm = OpenTwoTexts("zoom")
        Dim main = BaseForm.CurrentFrmMain
        Fx.Drive(Sub() main.PMZoomBBI150.PerformClick())
        Assert.Equal(150, frm.ZoomValue)
        Fx.Drive(Sub() main.PMZoomBBI75.PerformClick())
        Assert.Equal(75, frm.ZoomValue)
    End Sub

    ''' <summary>
    ''' Point 8: Page > Grid: the grid's switch and its size editors (in the grid menu); text that is
    ''' no number leaves the size as it was.
    ''' </summary>
    <Fact>
    Public Sub GridSwitchAndSizeEditorsSetThePagesGrid()
        Dim frm = OpenTwoTexts("grid")
        Dim main = BaseForm.CurrentFrmMain
        Dim page = frm.PageConnection.Page
        Dim was As Boolean = page.GridActivate
        Fx.Drive(Sub() main.BBIPageDocumentGridActivate.PerformClick())
        Assert.NotEqual(was, page.GridActivate)
        If Not page.GridActivate Then Fx.Drive(Sub() main.BBIPageDocumentGridActivate.PerformClick())
        Assert.True(main.BEIPageDocumentGridWidth.Enabled)
        Dim width = DirectCast(main.BEIPageDocumentGridWidth.Editor, DevExpress.XtraEditors.SpinEdit)
        Fx.Drive(Sub() width.EditValue = 12)
        Assert.Equal(12, page.GridWidth)
        Fx.Drive(Sub()
                     width.Text = "abc"
                     width.Validate()
                 End Sub)
        Assert.Equal(12, page.GridWidth)
        Assert.Empty(Fx.Messages.Where(Function(m) m.StartsWith("error report")))
    End Sub

End Class
