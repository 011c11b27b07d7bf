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

    ''' <summary>Opens the drop-down of a ribbon button from its link (as its arrow does) and clicks the item with that tag.</summary>
    Private Sub Pick(activator As DevExpress.XtraBars.BarButtonItem, tag As Object)
        Dim menu = DirectCast(activator.DropDownControl, DevExpress.XtraBars.PopupMenuBase)
        Fx.Drive(Sub()
                     menu.ShowPopupFrom(activator.Links(0), Drawing.Point.Empty)
                     menu.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink)().First(Function(l) Equals(l.Item.Tag, tag)).Item.PerformClick()
                     menu.HidePopup()
                 End Sub)
    End Sub

    ''' <summary>Font size, background repeat, border style then size, each from its menu, on both elements.</summary>
    <Fact>
    Public Sub SizeRepeatAndBorderMenusApplyToBothElements()
        Dim frm = OpenTwoTexts("menus")
        Dim main = BaseForm.CurrentFrmMain
        Pick(main.BBIElementTextFontSize, CssItems.CssEnumConverter.FontSizeToCss(CssItems.CssEnum.FontSize.large))
        Pick(main.BBIElementBackgroundRepeat, CssItems.CssEnum.Repeat.no_repeat)
        Pick(main.BBIElementBorderStyle, CssItems.CssEnum.BorderStyle.solid)
        Pick(main.BBIElementBorderSize, 3)
        For i = 0 To 1
            Assert.Equal(CssItems.CssEnumConverter.FontSizeToCss(CssItems.CssEnum.FontSize.large), Zone(frm, i).Font.Size.ToCss)
            Assert.Equal(CssItems.CssEnum.Repeat.no_repeat, Zone(frm, i).Background.Repeat)
            Assert.Equal(CssItems.CssEnum.BorderStyle.solid, Zone(frm, i).Border.Style)
            Assert.Equal("3", Zone(frm, i).Border.Width.Value)
        Next
        Assert.Empty(Fx.Messages.Where(Function(m) m.StartsWith("error report")))
    End Sub

    ''' <summary>Opens a gallery drop-down from its ribbon button's link and clicks the first item button that fits.</summary>
    Private Sub PickInGallery(activator As DevExpress.XtraBars.BarButtonItem, pick As System.Func(Of System.Windows.Forms.Button, Boolean))
        Dim gallery = DirectCast(activator.DropDownControl, DevExpress.XtraBars.Ribbon.GalleryDropDown)
        Fx.Drive(Sub()
                     gallery.ShowPopupFrom(activator.Links(0), Drawing.Point.Empty)
                     Dim view = gallery.Menu.Items.OfType(Of ToolStripControlHost)().First().Control
                     Buttons(view).First(Function(b) pick(b)).PerformClick()
                     gallery.HidePopup()
                 End Sub)
    End Sub

    Private Shared Function Buttons(c As Control) As IEnumerable(Of System.Windows.Forms.Button)
        Return c.Controls.OfType(Of System.Windows.Forms.Button)().Concat(c.Controls.Cast(Of Control)().SelectMany(Function(x) Buttons(x)))
    End Function

    ''' <summary>The font gallery and the text and background colour galleries, on both elements.</summary>
    <Fact>
    Public Sub FontAndColourGalleriesApplyToBothElements()
        Dim frm = OpenTwoTexts("galleries")
        Dim main = BaseForm.CurrentFrmMain
        PickInGallery(main.BBIElementTextFontName, Function(b) b.Text.Contains("Georgia"))
        Dim first = DirectCast(main.GDDColor.Gallery.Groups(0).Items(0).Tag, Drawing.Color)
        PickInGallery(main.BBIElementTextFontColor, Function(b) True)
        PickInGallery(main.BBIElementBackgroundColor, Function(b) True)
        For i = 0 To 1
            Assert.Contains("Georgia", Zone(frm, i).Font.Family)
            Assert.Equal(first.ToArgb(), Zone(frm, i).Color.Color.ToArgb())
            Assert.Equal(first.ToArgb(), Zone(frm, i).Background.Color.Color.ToArgb())
        Next
        Assert.Empty(Fx.Messages.Where(Function(m) m.StartsWith("error report")))
    End Sub

    ''' <summary>Spacing > Margin: a side typed in the spacing panel (left by Tab) sets that margin on both elements.</summary>
    <Fact>
    Public Sub SpacingPanelSetsTheMarginOfBothElements()
        Dim frm = OpenTwoTexts("spacing")
        Dim main = BaseForm.CurrentFrmMain
        Dim popup = DirectCast(main.BBIElementSpacingMargin.DropDownControl, DevExpress.XtraBars.PopupControlContainer)
        Dim panel = popup.Controls.OfType(Of Controls.CtlStyleSpacing)().First()
        Fx.Drive(Sub()
                     popup.ShowPopupFrom(main.BBIElementSpacingMargin.Links(0), Drawing.Point.Empty)
                     panel.SpinTop.Focus()
                     panel.SpinTop.Text = "7"
                     panel.SpinBottom.Focus()
                     popup.HidePopup()
                 End Sub)
        For i = 0 To 1
            Assert.Equal("7", Zone(frm, i).Margin.Top.Value)
        Next
        Assert.Empty(Fx.Messages.Where(Function(m) m.StartsWith("error report")))
    End Sub

    ''' <summary>
    ''' The editor's media menu > add/modify: a new query named and saved is listed by the menu at once;
    ''' chosen, the ribbon writes to it.
    ''' </summary>
    <Fact>
    Public Sub MediaQueryAddedInTheDialogIsListedAndStyled()
        Dim frm = OpenTwoTexts("media")
        Dim main = BaseForm.CurrentFrmMain
        Dim menu = main.PMMediaQuery
        Dim links = Function() menu.ItemLinks.Cast(Of DevExpress.XtraBars.BarItemLink)().ToList()
        Fx.Drive(Sub() menu.ShowPopupFrom(main.PMPageRespBBIView.Links(0), Drawing.Point.Empty))
        Dim steps As New Queue(Of Action(Of Form))({
            Sub(d) AllControls(d).OfType(Of System.Windows.Forms.Button)().First(Function(b) b.Text = "+").PerformClick(),
            Sub(d) AllControls(d).OfType(Of TextBox)().First().Text = "Tablet",
            Sub(d) AllControls(d).OfType(Of System.Windows.Forms.Button)().First(Function(b) b.Text = "OK").PerformClick()})
        Fx.Drive(Sub() links().Last().Item.PerformClick(),
                 Sub()
                     Dim d = ProgramFixture.Visible(Of FrmMediaQueries)()
                     If d IsNot Nothing AndAlso steps.Count > 0 Then steps.Dequeue()(d)
                 End Sub)
        Fx.Drive(Sub() menu.ShowPopupFrom(main.PMPageRespBBIView.Links(0), Drawing.Point.Empty))
        Dim tablet = links().First(Function(l) l.Item.Caption.StartsWith("Tablet"))
        Fx.Drive(Sub()
                     tablet.Item.PerformClick()
                     menu.HidePopup()
                 End Sub)
        Dim key = DirectCast(tablet.Item.Tag, WebElement.Common.MediaQuery).Key
        Assert.Equal(key, frm.MediaKey)
        ' The reloaded editor's script reports its end, then the click writes to the chosen query.
        Fx.Drive(Sub() DirectCast(frm.BrowserEditor.BoundObject, PageEditFromJs).EndLoadEditor())
        Fx.Drive(Sub() main.BBIElementTextFontItalic.PerformClick())
        Dim zoneStyles = frm.Selected.Elements(0).StylesSkin.GetZone(frm.Selected.ZoneName)
        Assert.Equal(CssItems.CssEnum.FontStyle.italic, zoneStyles.GetStyles(key, frm.Selected.StyleState).Font.Style)
        Assert.NotEqual(CssItems.CssEnum.FontStyle.italic, zoneStyles.GetStyles("DEFAULT", frm.Selected.StyleState).Font.Style)
    End Sub

    ''' <summary>
    ''' Model > Save new: the model dialog refuses an empty name, then saves the site model under the
    ''' name given, and both elements take it.
    ''' </summary>
    <Fact>
    Public Sub SaveNewStyleModelRefusesAnEmptyNameThenAppliesTheModel()
        Dim frm = OpenTwoTexts("model")
        Dim main = BaseForm.CurrentFrmMain
        Dim before = Fx.Messages.Count
        Dim named As Boolean
        Try
            Fx.Drive(Sub() main.BBIElementModelPlusSaveNew.PerformClick(),
                     Sub()
                         Dim d = ProgramFixture.Visible(Of WebElement.FrmNewModel)()
                         ' Save waits for the model's thumbnail (WebScreenshot, at most 5 s).
                         If d Is Nothing OrElse Not d.ButtonSave.Enabled Then Return
                         d.TextFullName.Text = If(Fx.Messages.Count > before, "Blue text", "")
                         named = d.TextFullName.Text <> ""
                         d.ButtonSave.PerformClick()
                     End Sub)
        Finally
            ProgramFixture.EndProcesses("WebScreenshot.exe", Fx.Temp)
        End Try
        Assert.True(named)
        Assert.Contains("enter its name", String.Join(" ", Fx.Messages.Skip(before)))
        Dim model = frm.Selected.Elements(0).StylesSkin.StylesSkinModel
        Assert.Equal("Blue text", model.FullName)
        Assert.True(File.Exists(model.FilePath), model.FilePath)
        Assert.Equal(model.UniqueName, frm.Selected.Elements(1).StylesSkin.ParentModelName)
    End Sub

    ''' <summary>Page > Referencement (page properties): the title and keywords typed are the page's after OK.</summary>
    <Fact>
    Public Sub PagePropertiesSetTitleAndKeywords()
        Dim frm = OpenTwoTexts("props")
        Dim main = BaseForm.CurrentFrmMain
        Dim filled As Boolean
        Fx.Drive(Sub() main.BBIPageManagementReferencement.PerformClick(),
                 Sub()
                     Dim d = ProgramFixture.Visible(Of FrmReferencement)()
                     If d Is Nothing OrElse filled Then Return
                     filled = True
                     d.Txt_title.Text = "Tea room"
                     d.txt_keyword.Text = "tea, cake"
                     d.Btn_Ok.PerformClick()
                 End Sub)
        Dim page = frm.PageConnection.Page
        Assert.Equal("Tea room", page.Title.GetValue(Nothing))
        Assert.Equal("tea, cake", page.Keywords.GetValue(Nothing))
        Assert.True(frm.PageUpdated)
    End Sub

    ''' <summary>Point 9: centring an element that has no width asks to give it its width (Yes centres it).</summary>
    <Fact>
    Public Sub CentringAnElementWithoutWidthAsksForItsWidth()
        Dim frm = OpenTwoTexts("centre")
        Dim main = BaseForm.CurrentFrmMain
        Dim before = Fx.Messages.Count
        Fx.Drive(Sub() main.BCISelectionCenterH.PerformClick())
        Assert.Contains("no width set", String.Join(" ", Fx.Messages.Skip(before)))
        Assert.Empty(Fx.Messages.Skip(before).Where(Function(m) m.StartsWith("error report")))
    End Sub

    ''' <summary>Styles panel, CSS tab, Tools > Edit the frame: the frame editor opens on the selection; OK with no picture imported links no frame.</summary>
    <Fact>
    Public Sub FrameEditorOpensAndOkWithoutPictureLinksNoFrame()
        Dim frm = OpenTwoTexts("frame")
        Dim main = BaseForm.CurrentFrmMain
        Dim shown As Boolean
        Fx.Drive(Sub() main.CtlStyles.BBICadreEdit.PerformClick(),
                 Sub()
                     Dim d = ProgramFixture.Visible(Of WebElement.Editors.Form.FrmSkinEditFrame)()
                     If d Is Nothing OrElse shown Then Return
                     shown = True
                     d.Btn_ok.PerformClick()
                 End Sub)
        Assert.True(shown)
        Assert.All(frm.Selected.Elements, Sub(el) Assert.True(String.IsNullOrEmpty(el.FrameDataID)))
        Assert.Empty(Fx.Messages.Where(Function(m) m.StartsWith("error report")))
    End Sub

    ''' <summary>
    ''' The frame editor on an element of a page read back from its file (saved on close, opened again from
    ''' the site tree): a 240x160 PNG imported through its file dialog, then OK writes the frame's CSS and its 8 pictures.
    ''' </summary>
    <Fact>
    Public Sub FrameEditorOkWritesTheFrameOfAnElementOfAReopenedPage()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "framereopen")
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.Close(""))
        JobBSite.Focus("framereopen.dat")
        Fx.Drive(Sub() JobBSite.SiteTree().PMOpen.PerformClick())
        pe = BaseForm.CurrentFrmPageEdit
        PageEditorSite.SelectIds(Fx, pe, a)
        Dim png = Path.Combine(Fx.Temp, "frame.png")
        Using bmp As New Drawing.Bitmap(240, 160)
            bmp.Save(png, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim done As Integer
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.CtlStyles.BBICadreEdit.PerformClick(),
                 Sub()
                     Dim d = ProgramFixture.Visible(Of WebElement.Editors.Form.FrmSkinEditFrame)()
                     Dim files = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().FullName = "System.Windows.Forms.CommonDialog+DialogForm")
                     If done = 0 AndAlso d IsNot Nothing Then
                         done = 1
                         d.BeginInvoke(Sub() d.BBIImportPicture.PerformClick())
                     ElseIf done = 1 AndAlso files IsNot Nothing Then
                         ' The folder, then the file name, typed in the dialog's name box, each followed by Open: Mono's dialog
                         ' refuses a file while it shows a folder that no longer exists (the last one it used, kept in ~/.mono).
                         Dim label = AllControls(files).First(Function(c) c.Text = "File name:")
                         Dim box = AllControls(files).OfType(Of ComboBox)().First(Function(c) Math.Abs(c.Top - label.Top) < 8)
                         Dim open = AllControls(files).OfType(Of System.Windows.Forms.Button)().First(Function(b) b.Text.Replace("&", "") = "Open")
                         box.Text = Fx.Temp
                         open.PerformClick()
                         box.Text = png
                         open.PerformClick()
                         done = 2
                     ElseIf done = 2 AndAlso files Is Nothing AndAlso d IsNot Nothing Then
                         done = 3
                         d.Btn_ok.PerformClick()
                     ElseIf done = 3 AndAlso d IsNot Nothing Then
                         ' Still open after OK (its save failed): Cancel, so that the test ends.
                         d.btn_cancel.PerformClick()
                     End If
                 End Sub)
        Dim el = pe.PageConnection.Page.FindElementByID(a)
        Assert.False(String.IsNullOrEmpty(el.FrameDataID))
        ' The 8 pieces (corners and sides), each the background picture of its zone, written with the page.
        Dim pictures = Enumerable.Range(1, 4).SelectMany(Function(i) {"DivLeft" & i, "DivRight" & i}).Select(Function(z) el.StylesSkin.GetZone(z).GetStyles("DEFAULT", StylesZone.EnuStyleState.Normal).Background.ImageLink.GetSitePath()).ToList()
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.Close(""))
        Assert.Equal(8, pictures.Distinct().Count())
        Assert.All(pictures, Sub(p) Assert.True(File.Exists(Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, p)), p))
        Assert.Empty(Fx.Messages.Where(Function(m) m.StartsWith("error report")))
    End Sub

    ''' <summary>
    ''' A background picture of an element (a skin picture, made as the CSS grid's picture editor makes it),
    ''' the page saved and closed in the editor, then Site > Close: its clean-up of WEFiles/Image/Skin keeps the picture.
    ''' </summary>
    <Fact>
    Public Sub SiteCloseKeepsTheBackgroundPictureOfAPageSavedAndClosed()
        Dim frm = OpenTwoTexts("skinkept")
        Dim link = NewSkinPicture("back")
        Zone(frm, 0).Background.ImageLink = link
        Dim picture = Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, link.GetSitePath())
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBIPageDocumentSave.PerformClick())
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.Close(""))
        Assert.True(File.Exists(picture), picture)
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBIProjectHomeClose.PerformClick())
        Assert.Null(Tools.Common.GlobalConfiguration)
        Assert.True(File.Exists(picture), picture)
    End Sub

    ''' <summary>
    ''' A background picture alone in the page's main block (nothing else set in that zone), the page saved, closed and
    ''' opened again from the site tree: the zone still has its picture.
    ''' </summary>
    <Fact>
    Public Sub BackgroundPictureAloneInAZoneIsKeptWhenThePageIsReopened()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "pictalone")
        Dim link = NewSkinPicture("alone")
        Dim main = pe.PageConnection.Page.XBody.StylesSkin.BaseDiv.GetStyles("DEFAULT", StylesZone.EnuStyleState.Normal)
        Assert.Equal("", main.ToCssSerialization())
        main.Background.ImageLink = link
        Dim picture = link.GetSitePath()
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBIPageDocumentSave.PerformClick())
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.Close(""))
        JobBSite.Focus("pictalone.dat")
        Fx.Drive(Sub() JobBSite.SiteTree().PMOpen.PerformClick())
        main = BaseForm.CurrentFrmPageEdit.PageConnection.Page.XBody.StylesSkin.BaseDiv.GetStyles("DEFAULT", StylesZone.EnuStyleState.Normal)
        Assert.Equal(picture, main.Background.ImageLink.GetSitePath())
    End Sub

    ''' <summary>
    ''' A skin picture link to a blank 64x64 PNG, made as the CSS grid's picture editor makes it.
    ''' </summary>
    Private Function NewSkinPicture(name As String) As WebElement.LinksManager.Link
        Dim png = Path.Combine(Fx.Temp, name & ".png")
        Using bmp As New Drawing.Bitmap(64, 64)
            bmp.Save(png, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim link As New WebElement.LinksManager.Link
        link.CreateAutoRessourceByFile(WebElement.LinksManager.Link.EnuLinkType.SkinImage, png, "WEFiles/Image/Skin/" & link.ID & ".png", 0)
        Return link
    End Function

End Class
