Imports System.Data
Imports System.Reflection
Imports SyncFTP

Public Class SyncFTPTests

    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic

    Private Shared ReadOnly App As Object = Activator.CreateInstance(GetType(Main).Assembly.GetType("My.MyApplication"), True)

    Private Shared Sub SetParameter(name As String, value As String)
        App.GetType().GetMethod("SetParameter", Flags).Invoke(App, {name, value})
    End Sub

    Private Shared Function ValidateParam() As String
        Return CStr(App.GetType().GetMethod("ValidateParam", Flags).Invoke(App, Nothing))
    End Function

    Private Shared Function MakeTable(dir As String) As String
        Dim table As New DataTable("FtpData")
        Dim key As New DataColumn("LocalPath", GetType(String))
        table.Columns.Add(key)
        table.PrimaryKey = {key}
        table.Columns.Add("Index", GetType(Integer))
        table.Columns.Add("Path", GetType(String))
        table.Columns.Add("Size", GetType(Integer))
        table.Columns.Add("Command", GetType(String))
        table.Columns.Add("Progress", GetType(Integer))
        table.Columns.Add("Retry", GetType(Integer))
        table.Columns.Add("Success", GetType(Boolean))
        table.Rows.Add(Path.Combine(dir, "index.htm"), 1, "index.htm", 10, "Add", 0, 0, False)
        Dim file As String = Path.Combine(dir, "Upload.xml")
        table.WriteXml(file, XmlWriteMode.WriteSchema)
        Return file
    End Function

    <Fact>
    Public Sub ValidateParamReportsTheFirstMissingSwitch()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "syncftp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Try
            Param.Hostname = Nothing : Param.Username = Nothing : Param.Password = Nothing
            Param.SendFolder = Nothing : Param.DataFilesPath = Nothing : Param.GetFile = False
            Assert.Equal("'Aucune adresse de serveur FTP'", ValidateParam())
            SetParameter("-Hostname", """ftp.example.test""")
            Assert.Equal("ftp.example.test", Param.Hostname)
            Assert.Equal("'Aucun nom d'utilisateur FTP'", ValidateParam())
            SetParameter("-Username", "user")
            Assert.Equal("'Aucun mot de passe FTP'", ValidateParam())
            SetParameter("-Password", "secret")
            Assert.Equal("'Le dossier local n'existe pas'", ValidateParam())
            SetParameter("-SendFile", "0")
            Assert.Equal("'Le fichier de donnée est introuvable'", ValidateParam())
            SetParameter("-DataFilesPath", MakeTable(dir))
            Assert.Equal(String.Empty, ValidateParam())
        Finally
            Param.GetFile = False
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub ReadsBackTheFilesTableZenleTroWrites()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "syncftp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Try
            Dim file As String = Path.Combine(dir, "Upload.xml")
            Dim ftp As New ZenleTro.WebSite.Connection.FTPConnection(ZenleTro.WebSite.Config.ConnectionUsage.Online)
            Dim written As DataTable = ftp.CreateFtpDataTable()
            ftp.AddFtpDataTableRow(written, Path.Combine(dir, "index.htm"), "index.htm", "Add", 12)
            ftp.AddFtpDataTableRow(written, "", "old/page.htm", "DeleteFile")
            Assert.True(ftp.SaveFtpDataTable(written, file))

            Common.TableFiles = New DataTable()
            Common.TableFiles.ReadXml(file)
            Dim rows As DataRow() = Common.TableFiles.Select("", "Index")
            Assert.Equal(2, rows.Length)
            Assert.Equal("Add", rows(0)("Command"))
            Assert.Equal("index.htm", rows(0)("Path"))
            Assert.Equal("DeleteFile", rows(1)("Command"))
            Assert.False(CBool(rows(1)("Success")))
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub TransferStopsWithTheLicenceError()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "syncftp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "index.htm"), "<html/>")
        Try
            Xceed.Ftp.Licenser.LicenseKey = "<XCEED_FTP_LICENSE_KEY>"
            Param.Hostname = "localhost" : Param.Username = "user" : Param.Password = "secret"
            Param.SendFolder = dir & Path.DirectorySeparatorChar
            Param.DataFilesPath = MakeTable(dir)
            Common.TableFiles = New DataTable()
            Common.TableFiles.ReadXml(Param.DataFilesPath)
            Dim errorText As String
            Using frm As New Main()
                errorText = frm.Transfer()
            End Using
            Assert.Contains("licen", errorText.ToLowerInvariant())
            Dim saved As New DataTable()
            saved.ReadXml(Param.DataFilesPath)
            Assert.False(CBool(saved.Rows(0)("Success")))
        Finally
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
