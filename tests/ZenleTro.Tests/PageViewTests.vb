Imports ZenleTro

''' <summary>
''' The page editor's dictionary and preview, and the element map of the page in front when tabs
''' change.
''' </summary>
<Collection("Program")>
Public Class PageViewTests
    Implements IDisposable
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.CloseAll())
    End Sub

    <Fact>
    Public Sub DictionaryWritesThePagesTextAndSaves()
        Dim main = BaseForm.CurrentFrmMain
        Dim pe = PageEditorSite.OpenNewPage(Fx, "dictionary")
        Fx.Drive(Sub() main.BBIPageManagementDictionary.PerformClick(),
                 Sub()
                     Dim d = Application.OpenForms.OfType(Of WebElement.Editors.Form.FrmBatchLocalizable)().FirstOrDefault()
                     If d Is Nothing Then Return
                     d.Controls.OfType(Of DataGridView)().Single().Rows(0).Cells(2).Value = "Dictionary title"
                     d.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                 End Sub)
        Assert.True(pe.PageUpdated)
        Fx.Drive(Sub() main.BBIPageDocumentSave.PerformClick())
        Assert.Contains("Dictionary title", File.ReadAllText(Path.Combine(Tools.Common.GlobalConfiguration.LocalRootPath, "dictionary.htm")))
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

    <Fact>
    Public Sub PreviewThisPageIsServedByTorlaVio()
        Dim pe = PageEditorSite.OpenNewPage(Fx, "previewed")
        Dim a = PageEditorSite.Drop(Fx, pe, "WEText")
        ' The browser is the desktop's (none here: the program says so and goes on); torlaVio serves the page.
        Fx.Drive(Sub() BaseForm.CurrentFrmMain.BBIPagePublicationPrevisu.PerformClick())
        Try
            Using client As New Net.WebClient()
                Assert.Contains("id=""" & a & """", client.DownloadString($"http://localhost:{Tools.Common.WebServerPort.Value}/previewed.htm"))
            End Using
        Finally
            ProgramFixture.EndProcesses("torlaVio.exe", Tools.Common.GlobalConfiguration.LocalRootPath.TrimEnd("\"c))
        End Try
    End Sub

    ''' <summary>
    ''' The page a tab brings to the front, that an open from the site tree brings to the front when it is already open, or
    ''' that closing the page from the site tree leaves in front, is the active document, filling the tab area, and the one
    ''' the ribbon and the element map work on.
    ''' </summary>
    <Fact>
    Public Sub TabsInFrontOwnTheElementMap()
        Dim main = BaseForm.CurrentFrmMain
        ' The quit test closes the shared program's main window and leaves it disabled; a disabled page does not close.
        main.Enabled = True
        Dim pa = PageEditorSite.OpenNewPage(Fx, "taba")
        Dim pb = PageEditorSite.OpenNewPage(Fx, "tabb")
        Dim strip = main.Controls.OfType(Of TabControl)().Single()
        Dim area = main.Controls.OfType(Of MdiClient)().Single()
        Dim inFront = Sub(pe As Forms.FrmPageEdit)
                          Assert.Same(pe, BaseForm.CurrentFrmPageEdit)
                          Assert.Same(pe, main.ActiveMdiChild)
                          Assert.Equal(FormWindowState.Maximized, pe.WindowState)
                          Assert.Equal(area.ClientSize, pe.ClientSize)
                          Assert.Same(pe.ControlElementMap, main.DockPanelElementMap.ControlContainer.Controls(0))
                      End Sub
        Fx.Drive(Sub() strip.SelectedTab = strip.TabPages.Cast(Of TabPage).First(Function(t) t.Text.StartsWith("taba")))
        inFront(pa)
        JobBSite.Focus(pb.DataPagePath)
        Fx.Drive(Sub() JobBSite.SiteTree().PMOpen.PerformClick())
        inFront(pb)
        JobBSite.Focus(pb.DataPagePath)
        Fx.Drive(Sub() JobBSite.SiteTree().PMClose.PerformClick())
        inFront(pa)
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub
End Class
