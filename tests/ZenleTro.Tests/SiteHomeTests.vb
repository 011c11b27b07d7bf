Imports ZenleTro

''' <summary>
''' The Site ribbon's Home and Management jobs as a user runs them: the new-project wizard (its
''' folder, its work-type picture, its checks) and the library.
''' </summary>
<Collection("Program")>
Public Class SiteHomeTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    ''' <summary>
    ''' Site > New, the steps given page by page: step(wizard) fills a page and returns True to go on
    ''' (Next, or Finish on the last page), False to cancel the wizard there.
    ''' </summary>
    Private Sub RunWizard(fill As Action(Of Forms.FrmNewProject), stopAt As Func(Of Forms.FrmNewProject, Boolean))
        Dim filled As Boolean, done As Boolean
        Fx.Drive(Sub() Fx.Main.BBIProjectHomeNew.PerformClick(),
                 Sub()
                     Dim frm = BaseForm.CurrenFrmNewProject
                     If done OrElse frm Is Nothing OrElse Not frm.Visible Then Return
                     If Not filled Then filled = True : fill(frm)
                     If stopAt(frm) Then
                         done = True
                         frm.Close()
                     ElseIf frm.WizardControl1.SelectedPage Is frm.PageFinish Then
                         done = True
                         frm.WizardControl1.PerformFinish()
                     Else
                         frm.WizardControl1.SetNextPage()
                     End If
                 End Sub)
    End Sub

    <Fact>
    Public Sub NewProjectIsMadeInARootedFolderWhoseParentsAreNew()
        ' A folder two levels below the temp folder, neither level made yet: the wizard makes it
        ' where it is shown (the solo-work picture chosen, as a click does).
        Dim root As String = Path.Combine(Fx.Temp, "new", "sites", "Solo One")
        Dim before As Integer = Fx.Messages.Count
        RunWizard(Sub(frm)
                      frm.TxtProjectName.Text = "Solo One"
                      frm.CtliziConLocal1.ChangeTxtPath(root)
                      ProgramFixture.RaiseClick(frm.PctUser)
                      Assert.Equal("SoloWork", frm.RadioWorkType_tmp.EditValue)
                      frm.CheckOpenProject.Checked = False
                  End Sub, Function(frm) False)
        Assert.True(File.Exists(Path.Combine(root, "Solo One.ope")), String.Join(vbLf, Fx.Messages))
        Assert.Contains(Fx.Messages.Skip(before), Function(m) m.Contains("The project has been created."))
        Assert.Empty(Directory.GetDirectories(Environment.CurrentDirectory, "-*"))
    End Sub

    <Fact>
    Public Sub NewProjectWithoutANameSaysTheNameIsMissing()
        Dim before As Integer = Fx.Messages.Count
        Dim tries As Integer
        ' The name emptied first (its folder follows it), then a folder given: one Next, then the wizard is left.
        RunWizard(Sub(frm)
                      frm.TxtProjectName.Text = ""
                      frm.CtliziConLocal1.ChangeTxtPath(Path.Combine(Fx.Temp, "noname", "Site"))
                  End Sub,
                  Function(frm)
                      tries += 1
                      Return tries > 1
                  End Function)
        Dim said = Fx.Messages.Skip(before).ToList()
        Assert.Contains(said, Function(m) m.Contains("The project cannot be created:") AndAlso m.Contains("The project name is missing."))
        Assert.DoesNotContain(said, Function(m) m.StartsWith("error report"))
    End Sub

    <Fact>
    Public Sub LibraryOpensOnTheSiteFilesAndClosesByItsCloseBox()
        Assert.True(Fx.OpenProject(), String.Join(vbLf, Fx.Messages))
        Dim seen As Forms.FrmLibrary = Nothing, folder As String = Nothing
        Fx.Drive(Sub() Fx.Main.BBIProjectPagesRessources.PerformClick(),
                 Sub()
                     Dim frm = BaseForm.CurrentFrmLibrary
                     If frm Is Nothing OrElse Not frm.Visible OrElse seen IsNot Nothing Then Return
                     seen = frm
                     ' The tab shown first (pictures) lists its folder of the site.
                     folder = frm.Label_FolderPath.Text
                     ' The window's close box (a window manager's close request): FormClosing exports the library's changes.
                     frm.Close()
                 End Sub)
        Assert.NotNull(seen)
        Assert.Equal("Files/Image", folder)
        Assert.False(seen.Visible)
    End Sub
    <Fact>
    Public Sub FavIconIsPickedFromTheLibraryAndAPictureOfAnotherTypeIsRefused()
        Dim root As String = Fx.Project()
        Assert.True(Fx.OpenProject(), String.Join(vbLf, Fx.Messages))
        Dim other As String = Path.Combine(root, "Files", "Other")
        Directory.CreateDirectory(other)
        Using bmp As New Drawing.Bitmap(16, 16)
            bmp.Save(Path.Combine(other, "fav.ico"), Drawing.Imaging.ImageFormat.Png)
            bmp.Save(Path.Combine(other, "pic.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim before As Integer = Fx.Messages.Count, clicks As Integer
        Fx.Drive(Sub() Fx.Main.BBIProjectFavIcon.PerformClick(),
                 Sub()
                     Dim frm = BaseForm.CurrentFrmLibrary
                     If frm Is Nothing OrElse Not frm.Visible Then Return
                     clicks += 1
                     ' First a picture of another type (refused, the library stays open), then the icon.
                     frm.TextEditLinkValue.Text = If(clicks = 1, "Files/Other/pic.png", "Files/Other/fav.ico")
                     frm.ButtonSelect.PerformClick()
                 End Sub)
        Assert.Contains(Fx.Messages.Skip(before), Function(m) m.Contains("This file type cannot be linked here."))
        Assert.True(File.Exists(Path.Combine(root, "favicon.oe.ico")), String.Join(vbLf, Fx.Messages.Skip(before)))
    End Sub
End Class
