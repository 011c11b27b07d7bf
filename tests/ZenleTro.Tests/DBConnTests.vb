Imports ZenleTro

''' <summary>O1 the site's database connection: site tree, Databases > Default connection, opened, filled, OK.</summary>
<Collection("Program")>
Public Class DBConnTests
    Private ReadOnly Fx As ProgramFixture
    Public Sub New(fx As ProgramFixture)
        Me.Fx = fx
    End Sub

    <Fact>
    Public Sub ConnectionDialogWritesSqlLoginForSQLiteAndMySql()
        Dim root As String = JobBSite.Open(Fx)
        Dim tree = JobBSite.SiteTree()
        tree.TreeListSiteMap.FocusedNode = AllNodes(tree.TreeListSiteMap.Nodes).First(Function(n) CStr(n.GetValue(9)) = "DBConn")
        Dim done As Boolean
        Fx.Drive(Sub() tree.PMOpen.PerformClick(),
                 Sub()
                     Dim frm = Application.OpenForms.OfType(Of DB.DBForm.FrmDBConn).FirstOrDefault()
                     If frm Is Nothing OrElse Not frm.Visible OrElse done Then Return
                     done = True
                     frm.CtlDBConnLocal.TEPath.Text = "Data/SQLite_DB/shop.db"
                     Dim server = frm.CtlDBConnServer
                     server.CBEType.SelectedIndex = 1
                     server.TEHost.Text = "db.example.test"
                     server.TEUserName.Text = "shop"
                     server.TEPassword.Text = "secret"
                     server.TEBaseName.Text = "shopdb"
                     frm.SBOK.PerformClick()
                 End Sub)
        Dim php As String = File.ReadAllText(Path.Combine(root, "WEFiles/Server/DB/sqllogin.php"))
        Dim online = php.Substring(php.IndexOf("CONNECTION_ONLINE_START"), php.IndexOf("CONNECTION_ONLINE_END") - php.IndexOf("CONNECTION_ONLINE_START"))
        Dim local = php.Substring(php.IndexOf("CONNECTION_LOCAL_START"), php.IndexOf("CONNECTION_LOCAL_END") - php.IndexOf("CONNECTION_LOCAL_START"))
        Assert.Contains("'engine'" & vbTab & "=> 'SQLite'", local)
        Assert.Contains("=> 'Data/SQLite_DB/shop.db'", local)
        Assert.Contains("'engine'" & vbTab & "=> 'MySQL'", online)
        Assert.Contains("=> 'db.example.test'", online)
        Assert.Contains("=> 'secret'", online)
    End Sub
End Class
