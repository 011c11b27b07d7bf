Imports ZenleTro

''' <summary>
''' An element made in ElementEditor and saved into the open site's Common\Elements (the folder the toolbox's
''' "create" hands it), then used in zenleTro: the project reopened loads it into the toolbox, a drop puts it
''' on a page, and the saved page holds its HTML.
''' </summary>
<Collection("Program")>
Public Class ElementEditorPageTests
    Implements IDisposable
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Fx.Drive(Sub() WebSite.UIAction.PageEdit.CloseAll())
    End Sub

    <Fact>
    Public Sub SavedElementShowsInTheToolboxAndItsHtmlInTheSavedPage()
        Dim page As String = JobBSite.NewPage(Fx, "greeting")
        Dim root = Tools.Common.GlobalConfiguration.LocalRootPath
        Dim data As New ElementGeneric.GData(New ElementGeneric.GElementInfos("EG" & Guid.NewGuid.ToString.Split("-"c)(0)))
        data.FileName = "WEGreeting"
        For Each name In {"Title", "Text"}
            Dim p As New ElementGeneric.GProperty(data, name)
            p.Format = New ElementGeneric.GPropertyType(p, "String", GetType(String))
            p.Format.MakeDefaultValue = True
            p.Format.DefaultValueParams = {name & "Value"}
            data.GenericProperties.Add(p)
        Next
        data.SourceCode = "<h2><oe:property:write name=""Title"" /></h2><p><oe:property:write name=""Text"" /></p>"
        Fx.Drive(Sub()
                     ElementEditor.Common.IsRuntime = True
                     ElementEditor.Common.GData = data
                     ElementEditor.PathCommon.DllPath = Path.Combine(root, "Common", "Elements", "WEGreeting.dll")
                     Using main As New ElementEditor.Main()
                         main.Show()
                         main.LoadData()
                         main.BtnSave.PerformClick()
                     End Using
                 End Sub, Sub()
                              For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToArray()
                                  f.Close()
                              Next
                          End Sub)
        Assert.True(File.Exists(Path.Combine(root, "Common", "Elements", "WEGreeting.dll")))

        ' The project reopened (its elements are loaded as it opens).
        Dim ok As Boolean
        Fx.Drive(Sub() ok = WebSite.WebSite.Open(Tools.Common.GlobalConfiguration.LocalSystemConfigPath))
        Assert.True(ok, String.Join(vbLf, Fx.Messages))
        Assert.Contains(BaseForm.CurrentFrmMain.CtlToolsBox.NavBarControl.Items.Cast(Of DevExpress.XtraNavBar.NavBarItem), Function(i) i.Name.EndsWith(data.UniqueName))

        JobBSite.Focus(page)
        Fx.Drive(Sub() JobBSite.SiteTree().PMOpen.PerformClick())
        Dim pe = BaseForm.CurrentFrmPageEdit
        PageEditorSite.Drop(Fx, pe, data.UniqueName)
        Fx.Drive(Sub() Assert.True(WebSite.UIAction.PageEdit.Save(pe)))
        Dim html = File.ReadAllText(Path.Combine(root, "greeting.htm"))
        Assert.Matches("<h2>\s*TitleValue\s*</h2>\s*<p>\s*TextValue\s*</p>", html)
        Assert.Equal("", PageEditorSite.ErrorReports(Fx))
    End Sub

End Class
