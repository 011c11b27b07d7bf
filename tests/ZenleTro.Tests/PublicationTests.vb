Imports ZenleTro

''' <summary>
''' J3 publish into a local folder and K1 .htaccess rules, from the Site ribbon's items: the rules added
''' through FrmHtMain, FrmHtAdd and FrmHtErrorDoc are written into the published .htaccess.
''' </summary>
<Collection("Program")>
Public Class PublicationTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    ''' <summary>
    ''' Site > Pages > .htaccess: adds an error page rule through the dialogs and saves. Each click is posted,
    ''' so that the dialog it opens runs its own loop outside the step.
    ''' </summary>
    Private Sub AddErrorPageRule(url As String)
        Dim stage As Integer
        Fx.Drive(Sub() Fx.Main.BBIProjectPagesHtaccess.PerformClick(),
                 Sub()
                     Dim doc = ProgramFixture.Visible(Of Forms.FrmHtErrorDoc)()
                     Dim add = ProgramFixture.Visible(Of Forms.FrmHtAdd)()
                     Dim main = ProgramFixture.Visible(Of Forms.FrmHtMain)()
                     If doc IsNot Nothing AndAlso stage = 2 Then
                         stage = 3
                         doc.TxtUrl.Text = url
                         doc.BeginInvoke(Sub() doc.BtnOk.PerformClick())
                     ElseIf doc Is Nothing AndAlso add IsNot Nothing AndAlso stage = 1 Then
                         stage = 2
                         add.BeginInvoke(Sub() add.BtnAdd.PerformClick())
                     ElseIf doc Is Nothing AndAlso add Is Nothing AndAlso main IsNot Nothing Then
                         If stage = 0 Then
                             stage = 1
                             main.BeginInvoke(Sub() main.BtnAdd.PerformClick())
                         ElseIf stage = 3 Then
                             stage = 4
                             main.BeginInvoke(Sub() main.BtnOk.PerformClick())
                         End If
                     End If
                 End Sub)
        Assert.Equal(4, stage)
    End Sub

    <Fact>
    Public Sub LocalPublicationWritesTheSiteAndItsHtaccessRules()
        Dim root As String = JobBSite.Open(Fx)
        JobBSite.NewPage(Fx, "local")
        AddErrorPageRule("http://localhost/missing.htm")
        Fx.Messages.Clear()
        Fx.Drive(Sub() Fx.Main.BBIProjetLocalPublication.PerformClick())
        Dim target As String = Tools.Common.Upload_TempDirectoryPath
        Try
            Assert.DoesNotContain(Fx.Messages, Function(m) m.StartsWith("error report"))
            Assert.Equal(Path.GetFileName(root) & "_Upload", Path.GetFileName(target))
            Assert.False(Directory.Exists(target & " "))
            ' The pages are written again for the publication (their style sheet gets a new version stamp).
            Assert.Contains("local.css", File.ReadAllText(Path.Combine(target, "local.htm")))
            Assert.True(File.Exists(Path.Combine(target, "sitemap.xml")))
            Assert.True(Directory.Exists(Path.Combine(target, "Files", "Other")))
            Assert.Contains("ErrorDocument 404 http://localhost/missing.htm", File.ReadAllText(Path.Combine(target, ".htaccess")))
        Finally
            Directory.Delete(target, True)
        End Try
    End Sub

    <Fact>
    Public Sub FtpPublicationFromTheUploadDialogStartsSyncFtp()
        Dim root As String = JobBSite.Open(Fx)
        JobBSite.NewPage(Fx, "ftp")
        Dim ftp = CType(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection)
        ftp.HostName = "localhost"
        ftp.UserName = "user"
        ftp.Password = "secret"
        ftp.DefaultFolder = "/www"
        ftp.WebSiteUrl = "http://localhost/"
        ' A new site's first upload is the automatic complete one; the next ones ask through FrmUpload.
        Fx.Drive(Sub() WebSite.UIAction.Upload.OnlineUpload(False))
        ProgramFixture.EndProcesses("SyncFTP.exe", root)
        Dim answered As Boolean
        Fx.Messages.Clear()
        Fx.Drive(Sub() Fx.Main.BBIProjectPublicationFtp.PerformClick(),
                 Sub()
                     Dim frm = ProgramFixture.Visible(Of Forms.FrmUpload)()
                     If frm Is Nothing OrElse answered Then Return
                     answered = True
                     frm.BeginInvoke(Sub() frm.BtnOk.PerformClick())
                 End Sub)
        Assert.True(answered)
        Assert.Empty(Fx.Messages)
        ' The SyncFTP.exe started for the site waits at its licence message.
        Assert.True(ProgramFixture.EndProcesses("SyncFTP.exe", root))
    End Sub

    ''' <summary>
    ''' A folder protected by two IP addresses (the command the protection wizard saves), then a local publication:
    ''' the folder's .htaccess holds each directive on its own line.
    ''' </summary>
    <Fact>
    Public Sub LocalPublicationWritesAFolderIpProtectionOneDirectiveALine()
        Directory.CreateDirectory(Path.Combine(JobBSite.Open(Fx), "members"))
        Dim htaccess As String = PublishedHtaccessWithIpProtection("members", "members", "192.168.1.10", "192.168.1.11")
        Assert.Contains(vbCrLf & "order deny,allow" & vbCrLf & "Deny from all" & vbCrLf & "Allow from 192.168.1.10" & vbCrLf & "Allow from 192.168.1.11" & vbCrLf, htaccess)
    End Sub

    ''' <summary>
    ''' An IP protection on a page that has no link yet (a new page not saved, as Page > Protect leaves it), then a
    ''' local publication: the root .htaccess holds no <Files> section for it.
    ''' </summary>
    <Fact>
    Public Sub LocalPublicationWritesNoFilesSectionForAnIpProtectedPageWithNoLink()
        JobBSite.Open(Fx)
        Dim htaccess As String = PublishedHtaccessWithIpProtection("/draft.dat", "", "10.1.2.3")
        Assert.DoesNotContain("<Files >", htaccess)
        Assert.DoesNotContain("10.1.2.3", htaccess)
    End Sub

    ''' <summary>
    ''' An IP protection (the command the protection wizard saves) on the link to linkPath, then a local publication:
    ''' the text of the published .htaccess in folder.
    ''' </summary>
    Private Function PublishedHtaccessWithIpProtection(linkPath As String, folder As String, ParamArray ips As String()) As String
        Return PublishedHtaccessWith(linkPath, folder, Function(link) New WebElement.HtAccess.HtCdePwdProtect(link) With {.TypProtect = WebElement.HtAccess.HtCdePwdProtect.EnuTypProtect.IP, .ListIP = ips.ToList()})
    End Function

    ''' <summary>
    ''' A redirect (the command FrmHtRedirect saves) from a page no longer in the links map, as renaming or deleting
    ''' the page leaves it, then a local publication: the .htaccess holds no redirect (not one of the whole site).
    ''' </summary>
    <Fact>
    Public Sub LocalPublicationWritesNoRedirectFromAPageNoLongerInTheLinksMap()
        JobBSite.Open(Fx)
        Dim htaccess As String = PublishedHtaccessWith("/gone.dat", "", Function(link) New WebElement.HtAccess.HtCdeRedirect(WebElement.HtAccess.HtCdeRedirect.EnuTypeRedirect.Permanent, link, "http://www.example.test/new.htm"))
        Assert.DoesNotContain("Redirect permanent", htaccess)
    End Sub

    ''' <summary>
    ''' The rule makeRule gives for the link to linkPath, then a local publication: the text of the published .htaccess
    ''' in folder. The rule and the published site are removed again.
    ''' </summary>
    Private Function PublishedHtaccessWith(linkPath As String, folder As String, makeRule As Func(Of WebElement.LinksManager.Link, WebElement.HtAccess.HtCommand)) As String
        Dim link As New WebElement.LinksManager.Link()
        link.UpdateLink(WebElement.LinksManager.Link.EnuLinkType.AutoPage, linkPath, Nothing)
        Dim rule As WebElement.HtAccess.HtCommand = makeRule(link)
        Tools.Common.GlobalConfiguration.HtAccess.AddHtCommand(rule)
        Fx.Drive(Sub() Fx.Main.BBIProjetLocalPublication.PerformClick())
        Dim target As String = Tools.Common.Upload_TempDirectoryPath
        Try
            Return File.ReadAllText(Path.Combine(target, folder, ".htaccess"))
        Finally
            Tools.Common.GlobalConfiguration.HtAccess.ListHtCde.Remove(rule)
            Directory.Delete(target, True)
        End Try
    End Function

    ''' <summary>
    ''' .htaccess > Properties on the default free script rule, Cancel in its editor, then Add > Free script: the
    ''' editor opens empty for a new rule, not on the cancelled rule's script.
    ''' </summary>
    <Fact>
    Public Sub HtaccessAddOpensANewRuleAfterACancelledProperties()
        JobBSite.Open(Fx)
        Dim stage As Integer
        Dim script As String = Nothing
        Fx.Drive(Sub() Fx.Main.BBIProjectPagesHtaccess.PerformClick(),
                 Sub()
                     Dim editor = ProgramFixture.Visible(Of Forms.FrmHtFreeScript)()
                     Dim add = ProgramFixture.Visible(Of Forms.FrmHtAdd)()
                     Dim main = ProgramFixture.Visible(Of Forms.FrmHtMain)()
                     If editor IsNot Nothing AndAlso (stage = 1 OrElse stage = 4) Then
                         If stage = 4 Then script = editor.MemoScript.Text
                         stage += 1
                         editor.BeginInvoke(Sub() editor.BtnCancel.PerformClick())
                     ElseIf editor Is Nothing AndAlso add IsNot Nothing Then
                         If stage = 3 Then
                             stage = 4
                             add.ComboBoxCde.SelectedIndex = 2
                             add.BeginInvoke(Sub() add.BtnAdd.PerformClick())
                         ElseIf stage = 5 Then
                             stage = 6
                             add.Close()
                         End If
                     ElseIf editor Is Nothing AndAlso add Is Nothing AndAlso main IsNot Nothing Then
                         If stage = 0 Then
                             stage = 1
                             main.BeginInvoke(Sub() main.BtnProperties.PerformClick())
                         ElseIf stage = 2 Then
                             stage = 3
                             main.BeginInvoke(Sub() main.BtnAdd.PerformClick())
                         ElseIf stage = 6 Then
                             stage = 7
                             main.BeginInvoke(Sub() main.BtnCancel.PerformClick())
                         End If
                     End If
                 End Sub)
        Assert.Equal(7, stage)
        Assert.Equal("", script)
    End Sub

    ''' <summary>
    ''' .htaccess > Properties on a 401 error page rule, OK in its editor: the list holds it as a 401 error page still.
    ''' The list is then cancelled, so nothing is saved.
    ''' </summary>
    <Fact>
    Public Sub HtaccessPropertiesKeepsA401ErrorPage()
        JobBSite.Open(Fx)
        Dim rule As New WebElement.HtAccess.HtCdeErrorDocument("401", "http://localhost/login.htm", Global.ZenleTro.My.Resources.Text.Control._0165)
        Tools.Common.GlobalConfiguration.HtAccess.ListHtCde.Insert(0, rule)
        Dim stage As Integer
        Dim code As String = Nothing
        Try
            Fx.Drive(Sub() Fx.Main.BBIProjectPagesHtaccess.PerformClick(),
                     Sub()
                         Dim doc = ProgramFixture.Visible(Of Forms.FrmHtErrorDoc)()
                         Dim main = ProgramFixture.Visible(Of Forms.FrmHtMain)()
                         If doc IsNot Nothing AndAlso stage = 1 Then
                             stage = 2
                             doc.BeginInvoke(Sub() doc.BtnOk.PerformClick())
                         ElseIf doc Is Nothing AndAlso main IsNot Nothing AndAlso stage = 0 Then
                             stage = 1
                             main.BeginInvoke(Sub() main.BtnProperties.PerformClick())
                         ElseIf doc Is Nothing AndAlso main IsNot Nothing AndAlso stage = 2 Then
                             stage = 3
                             code = CType(main.HtAccess.ListHtCde(0), WebElement.HtAccess.HtCdeErrorDocument).ErrorCode
                             main.BeginInvoke(Sub() main.BtnCancel.PerformClick())
                         End If
                     End Sub)
            Assert.Equal(3, stage)
            Assert.Equal("401", code)
        Finally
            Tools.Common.GlobalConfiguration.HtAccess.ListHtCde.Remove(rule)
        End Try
    End Sub

    ''' <summary>
    ''' .htaccess > Properties on a folder's user-name rule; in its wizard an unused user list is deleted and another
    ''' picked, Finish, OK on the list, then a local publication: the other lists are as they were and the folder's
    ''' .htaccess names the picked list. The rules and lists are put back after.
    ''' </summary>
    <Fact>
    Public Sub HtaccessWizardDeletingAnUnusedListKeepsTheOtherLists()
        Directory.CreateDirectory(Path.Combine(JobBSite.Open(Fx), "members"))
        Dim saved As WebElement.HtAccess.HtAccess = Tools.Common.GlobalConfiguration.HtAccess
        Tools.Common.GlobalConfiguration.HtAccess = Serialization.Clone(saved)
        Dim lists = {New WebElement.HtAccess.HtPasswd("unused"), New WebElement.HtAccess.HtPasswd("used"), New WebElement.HtAccess.HtPasswd("picked")}
        Tools.Common.GlobalConfiguration.HtAccess.ListHtPasswrd.AddRange(lists)
        ' A user-name rule renders only for a set up connection with the server's root path.
        Dim online = Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection
        Dim activated As Boolean = online.Activated
        online.Activated = True
        online.ListParam("RootPath") = "/home/u/www"
        Dim stage As Integer
        Try
            Dim htaccess As String = PublishedHtaccessWith("members", "members",
                Function(link)
                    Tools.Common.GlobalConfiguration.HtAccess.ListHtCde.Insert(0, New WebElement.HtAccess.HtCdePwdProtect(link) With {.IdHtpasswd = lists(1).Id})
                    Fx.Drive(Sub() Fx.Main.BBIProjectPagesHtaccess.PerformClick(),
                             Sub()
                                 Dim wizard = ProgramFixture.Visible(Of Forms.FrmHtPwdProtect)()
                                 Dim main = ProgramFixture.Visible(Of Forms.FrmHtMain)()
                                 If wizard IsNot Nothing AndAlso stage = 1 Then
                                     stage = 2
                                     wizard.ListBoxHtPasswrd.SelectedIndex = 1
                                     wizard.BeginInvoke(Sub() ProgramFixture.RaiseClick(wizard.LabelDeleteListUser))
                                 ElseIf wizard IsNot Nothing AndAlso stage = 2 AndAlso wizard.ListBoxHtPasswrd.Items.Count = 3 Then
                                     stage = 3
                                     wizard.ListBoxHtPasswrd.SelectedIndex = 2
                                     ToFinishPage(wizard)
                                     wizard.BeginInvoke(Sub() wizard.WizardControl1.PerformFinish())
                                 ElseIf wizard Is Nothing AndAlso main IsNot Nothing AndAlso stage = 0 Then
                                     stage = 1
                                     main.BeginInvoke(Sub() main.BtnProperties.PerformClick())
                                 ElseIf wizard Is Nothing AndAlso main IsNot Nothing AndAlso stage = 3 Then
                                     stage = 4
                                     main.BeginInvoke(Sub() main.BtnOk.PerformClick())
                                 End If
                             End Sub)
                    ' OK on the list put its copy in the configuration: the rule as the wizard left it, for the
                    ' helper to add again.
                    Dim edited = Tools.Common.GlobalConfiguration.HtAccess.ListHtCde(0)
                    Tools.Common.GlobalConfiguration.HtAccess.ListHtCde.RemoveAt(0)
                    Return edited
                End Function)
            Assert.Equal(4, stage)
            Assert.Equal({"used", "picked"}, Tools.Common.GlobalConfiguration.HtAccess.ListHtPasswrd.Select(Function(l) l.Name))
            Assert.Contains(".htpasswd_" & lists(2).Id, htaccess)
        Finally
            Tools.Common.GlobalConfiguration.HtAccess = saved
            online.Activated = activated
            online.ListParam.Remove("RootPath")
        End Try
    End Sub

    ''' <summary>
    ''' .htaccess > Properties on p1's user-name rule, a new list ListD, Finish; then Properties on p2's rule, "Delete the
    ''' selected list" on ListD: refused with the "still used" message, and ListD stays in the .htaccess list's copy.
    ''' The list is cancelled and the rules are put back after.
    ''' </summary>
    <Fact>
    Public Sub HtaccessWizardRefusesDeletingAListMadeForAnotherRuleOfTheSameList()
        JobBSite.Open(Fx)
        Dim saved As WebElement.HtAccess.HtAccess = Tools.Common.GlobalConfiguration.HtAccess
        Tools.Common.GlobalConfiguration.HtAccess = Serialization.Clone(saved)
        Dim list As New WebElement.HtAccess.HtPasswd("p")
        Tools.Common.GlobalConfiguration.HtAccess.ListHtPasswrd.Add(list)
        For Each page In {"/p2.dat", "/p1.dat"}
            Dim link As New WebElement.LinksManager.Link()
            link.UpdateLink(WebElement.LinksManager.Link.EnuLinkType.AutoPage, page, Nothing)
            Tools.Common.GlobalConfiguration.HtAccess.ListHtCde.Insert(0, New WebElement.HtAccess.HtCdePwdProtect(link) With {.IdHtpasswd = list.Id})
        Next
        Dim stage As Integer
        Dim kept As Boolean
        Try
            Fx.Drive(Sub() Fx.Main.BBIProjectPagesHtaccess.PerformClick(),
                     Sub()
                         Dim wizard = ProgramFixture.Visible(Of Forms.FrmHtPwdProtect)()
                         Dim main = ProgramFixture.Visible(Of Forms.FrmHtMain)()
                         If wizard IsNot Nothing AndAlso stage = 1 Then
                             stage = 2
                             wizard.ListBoxHtPasswrd.SelectedIndex = 0
                             ToFinishPage(wizard)
                             wizard.TxtListUserName.Text = "ListD"
                             wizard.BeginInvoke(Sub() wizard.WizardControl1.PerformFinish())
                         ElseIf wizard IsNot Nothing AndAlso stage = 3 Then
                             stage = 4
                             wizard.ListBoxHtPasswrd.SelectedIndex = wizard.ListBoxHtPasswrd.Items.Count - 1
                             wizard.BeginInvoke(Sub() ProgramFixture.RaiseClick(wizard.LabelDeleteListUser))
                         ElseIf wizard IsNot Nothing AndAlso stage = 4 Then
                             stage = 5
                             wizard.Close()
                         ElseIf wizard Is Nothing AndAlso main IsNot Nothing AndAlso stage = 0 Then
                             stage = 1
                             main.BeginInvoke(Sub() main.BtnProperties.PerformClick())
                         ElseIf wizard Is Nothing AndAlso main IsNot Nothing AndAlso stage = 2 Then
                             stage = 3
                             main.ActiveCdeID = main.HtAccess.ListHtCde(1).ID
                             main.BeginInvoke(Sub() main.BtnProperties.PerformClick())
                         ElseIf wizard Is Nothing AndAlso main IsNot Nothing AndAlso stage = 5 Then
                             stage = 6
                             kept = main.HtAccess.ListHtPasswrd.Any(Function(l) l.Name = "ListD")
                             main.BeginInvoke(Sub() main.BtnCancel.PerformClick())
                         End If
                     End Sub)
            Assert.Equal(6, stage)
            Assert.True(kept)
            Assert.Contains(Fx.Messages, Function(m) m.Contains("It is still used by a protection."))
        Finally
            Tools.Common.GlobalConfiguration.HtAccess = saved
        End Try
    End Sub

    ''' <summary>Moves the protection wizard on to its last page, where Finish is.</summary>
    Private Shared Sub ToFinishPage(wizard As Forms.FrmHtPwdProtect)
        While wizard.WizardControl1.SelectedPage IsNot wizard.PageFinish
            wizard.WizardControl1.SetNextPage()
        End While
    End Sub

End Class
