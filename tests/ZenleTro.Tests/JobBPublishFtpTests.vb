Imports ZenleTro
Imports ZenleTro.WebSite.Connection

''' <summary>
''' J2 publish by FTP: Site > Publication > FTP (Upload.OnlineUpload). A new site's first upload is
''' the complete automatic one (set by the project's upgrade at creation); the program writes the
''' site to the staging folder, the FTP files table, and starts SyncFTP.exe with the account.
''' </summary>
<Collection("Program")>
Public Class JobBPublishFtpTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub UploadWritesTheFilesTableAndStartsSyncFtpWithTheAccount()
        Dim root As String = JobBSite.Open(Fx)
        JobBSite.NewPage(Fx, "pub")
        ' The site's FTP account, as the connection settings hold it (this machine, no server).
        Dim ftp = CType(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection)
        ftp.HostName = "localhost"
        ftp.UserName = "user"
        ftp.Password = "secret"
        ftp.DefaultFolder = "/www"
        ftp.WebSiteUrl = "http://localhost/"
        Fx.Drive(Sub() WebSite.UIAction.Upload.OnlineUpload(False))

        ' SyncFTP waits at its licence message: it is ended, its command line kept.
        Dim cmd As String = Nothing
        Assert.True(ProgramFixture.EndProcesses("SyncFTP.exe", root, cmd))
        Dim table As String = Path.Combine(root, "Common", "DataFileSyncFtp.xml")
        Assert.Contains($"-DataFilesPath={table} ", cmd)
        Assert.Contains("-Hostname=localhost -Username=user -Password=secret ", cmd)
        Assert.Contains("-ServerFolder=/www ", cmd)
        Dim rows = ftp.OpenFtpDataTable(table).Rows.Cast(Of DataRow)()
        Assert.Contains(rows, Function(r) r("Path").ToString() = "pub.htm" AndAlso r("Command").ToString() = "Add")
    End Sub

    ''' <summary>The host-parameter upload (site settings' host parameters, FTPConnection.GetParam) queues a rooted local path.</summary>
    <Fact>
    Public Sub HostParameterUploadQueuesARootedPath()
        Dim root As String = JobBSite.Open(Fx)
        Dim ftp = CType(Tools.Common.GlobalConfiguration.WorkingSystem.OnlineConnection, FTPConnection)
        ftp.HostName = "localhost"
        ftp.WebSiteUrl = "http://localhost/"
        ' GetParam waits for SyncFTP.exe, which stops at its licence message: it is ended once started.
        Dim killer As New Threading.Thread(Sub()
                                               For i = 1 To 600
                                                   If ProgramFixture.EndProcesses("SyncFTP.exe", root) Then Exit For
                                                   Threading.Thread.Sleep(100)
                                               Next
                                           End Sub)
        killer.Start()
        Fx.Drive(Sub() ftp.GetParam())
        killer.Join()
        Dim local As String = ftp.OpenFtpDataTable(String.Empty).Rows(0)("LocalPath").ToString()
        Assert.EndsWith("hostGetParam.php", local)
        Assert.True(Path.IsPathRooted(local.Replace("\"c, "/"c)), local)
    End Sub
End Class
