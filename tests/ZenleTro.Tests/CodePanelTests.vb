Imports ZenleTro

''' <summary>
''' The code panel (Page > Source) while several pages are open.
''' </summary>
<Collection("Program")>
Public Class CodePanelTests
    Implements IDisposable
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Fx.Drive(Sub()
                     If BaseForm.CurrentFrmMain.DockPanelCode.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible Then BaseForm.CurrentFrmMain.BBIPageManagementSource.PerformClick()
                     WebSite.UIAction.PageEdit.CloseAll()
                 End Sub)
    End Sub

    ''' <summary>The open code panel shows the code editor of the page a tab brings to the front, under its header buttons.</summary>
    <Fact>
    Public Sub OpenCodePanelFollowsThePageInFront()
        Dim main = BaseForm.CurrentFrmMain
        main.Enabled = True
        Dim pa = PageEditorSite.OpenNewPage(Fx, "codea")
        Dim pb = PageEditorSite.OpenNewPage(Fx, "codeb")
        Fx.Drive(Sub() main.BBIPageManagementSource.PerformClick())
        Assert.Same(pb.CtlCodePageEditor, main.DockPanelCode.Controls(0))
        Dim strip = main.Controls.OfType(Of TabControl)().Single()
        Fx.Drive(Sub() strip.SelectedTab = strip.TabPages.Cast(Of TabPage).First(Function(t) t.Text.StartsWith("codea")))
        Assert.Same(pa, BaseForm.CurrentFrmPageEdit)
        Assert.Same(pa.CtlCodePageEditor, main.DockPanelCode.Controls(0))
        Assert.True(pa.CtlCodePageEditor.Activated)
        ' The panel's header button, still there once the panel's Controls were cleared for the editor.
        Dim half As Integer = main.DockPanelCode.Height
        Fx.Drive(Sub() PageEditorSite.AllControls(main.DockPanelCode).OfType(Of Button).Single(Function(b) b.Text = "Full height").PerformClick())
        Assert.True(main.DockPanelCode.Height > half, half & " -> " & main.DockPanelCode.Height)
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub
End Class
