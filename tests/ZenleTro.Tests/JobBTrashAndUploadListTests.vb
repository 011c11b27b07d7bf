Imports ZenleTro

''' <summary>
''' The recent projects list (its paths are stored with backslashes), the trash with two pages
''' (restore one, empty), and FTP publication with the application setting "show the publication
''' list" on (the file manager lists the staging folder, then SyncFTP is started).
''' </summary>
<Collection("Program")>
Public Class JobBTrashAndUploadListTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub RecentProjectOpensByItsStoredBackslashPath()
        Dim stored As String = Path.Combine(Fx.Project(), "Site1.ope").Replace("/", "\")
        Dim ok As Boolean
        Fx.Drive(Sub() ok = WebSite.WebSite.Open(stored, False))
        Assert.True(ok, String.Join(vbLf, Fx.Messages))
        Assert.Equal("Site1", Tools.Common.GlobalConfiguration.SiteName)
    End Sub

    <Fact>
    Public Sub TrashRestoresOnePageAndEmptiesTheOther()
        Dim root As String = JobBSite.Open(Fx)
        Dim pages = {JobBSite.NewPage(Fx, "trashA"), JobBSite.NewPage(Fx, "trashB")}
        Dim tree = JobBSite.SiteTree()
        For Each page In pages
            JobBSite.Focus(page)
            Fx.Drive(Sub() tree.BarBtn_Delete.PerformClick())
        Next
        Dim count As Integer = -1, done As Boolean
        Fx.Drive(Sub() Fx.Main.BBIProjectPagesTrash.PerformClick(),
                 Sub()
                     Dim frm = Application.OpenForms.OfType(Of Forms.FrmGarbage)().FirstOrDefault()
                     If frm Is Nothing OrElse Not frm.Visible OrElse done Then Return
                     done = True
                     count = frm.TreeListGarbage.Nodes.Count
                     Dim first = frm.TreeListGarbage.Nodes.Cast(Of DevExpress.XtraTreeList.Nodes.TreeListNode)().First(Function(n) CStr(n.GetValue(frm.NameObject)) = "trashA")
                     frm.TreeListGarbage.FocusedNode = first
                     frm.BarButtonItemRestore.PerformClick()
                     frm.BarButtonItemDeleteAll.PerformClick()
                     frm.SBClose.PerformClick()
                 End Sub)
        Assert.Equal(2, count)
        Assert.True(File.Exists(Path.Combine(root, pages(0))), String.Join(vbLf, Fx.Messages))
        Assert.False(File.Exists(Path.Combine(root, pages(1))))
        Assert.Empty(Directory.GetFileSystemEntries(Path.Combine(root, "Garbage"), "*", SearchOption.AllDirectories).Where(Function(f) f.Contains("trash")))
    End Sub

    <Fact>
    Public Sub UploadListShowsTheFilesThenSyncFtpStarts()
        Dim root As String = JobBSite.Open(Fx)
        JobBSite.NewPage(Fx, "listed")
        Dim ftp = CType(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, WebSite.Connection.FTPConnection)
        ftp.HostName = "localhost" : ftp.UserName = "user" : ftp.Password = "secret" : ftp.WebSiteUrl = "http://localhost/"
        Tools.Common.ApplicationConfig.AppDisplayUploadList = True
        Dim names As New List(Of String)
        Try
            Fx.Drive(Sub() WebSite.UIAction.Upload.OnlineUpload(False),
                     Sub()
                         Dim frm = Application.OpenForms.OfType(Of Forms.FrmUploadFileManager)().FirstOrDefault()
                         If frm Is Nothing OrElse Not frm.Visible OrElse names.Count > 0 Then Return
                         For Each n As DevExpress.XtraTreeList.Nodes.TreeListNode In frm.TL_Manager.Nodes(0).Nodes
                             names.Add(CStr(n.GetValue(frm.TreeListColName)))
                         Next
                         frm.Btn_ok.PerformClick()
                     End Sub)
        Finally
            Tools.Common.ApplicationConfig.AppDisplayUploadList = False
        End Try
        Assert.Contains("listed.htm", names)
        Dim sync = Process.GetProcesses().FirstOrDefault(Function(p) ReadCmd(p).Contains("SyncFTP.exe") AndAlso ReadCmd(p).Contains(root))
        Assert.NotNull(sync)
        sync.Kill()
    End Sub

    Private Shared Function ReadCmd(p As Process) As String
        Try
            Return File.ReadAllText($"/proc/{p.Id}/cmdline")
        Catch
            Return ""
        End Try
    End Function
End Class
