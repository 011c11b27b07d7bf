Imports System.Reflection
Imports Microsoft.Win32

Public Class UninstallTests

    Private Shared ReadOnly UninstallKeyPath As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall"

    Private Shared Function RunUninstall(args As String) As Process
        Dim exe As String = GetType(Uninstall.FrmMain).Assembly.Location
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ " & args) With {.UseShellExecute = False}
        Dim p As Process = Process.Start(psi)
        Assert.True(p.WaitForExit(120000))
        Return p
    End Function

    Private Shared Function KeyFolder(name As String) As String
        ' Mono keeps the machine registry as folders, one a key, under /etc/mono/registry (names lowercased).
        Return Path.Combine("/etc/mono/registry/LocalMachine", UninstallKeyPath.Replace("\", "/").ToLowerInvariant(), name.ToLowerInvariant())
    End Function

    <Fact>
    Public Sub RegCleanRemovesOnlyTheProductEntries()
        Dim product As String = "{T-" & Guid.NewGuid().ToString("N") & "}"
        Dim other As String = "{T-" & Guid.NewGuid().ToString("N") & "}"
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(UninstallKeyPath & "\" & product)
            key.SetValue("DisplayName", "zenleTro 1.21")
        End Using
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(UninstallKeyPath & "\" & other)
            key.SetValue("DisplayName", "Another program")
        End Using
        Try
            Assert.True(Directory.Exists(KeyFolder(product)))
            RunUninstall("RegCleanAdmin")
            Assert.False(Directory.Exists(KeyFolder(product)))
            Assert.True(Directory.Exists(KeyFolder(other)))
        Finally
            If Directory.Exists(KeyFolder(other)) Then Directory.Delete(KeyFolder(other), True)
            If Directory.Exists(KeyFolder(product)) Then Directory.Delete(KeyFolder(product), True)
        End Try
    End Sub

    <Fact>
    Public Sub FormRemovesTheSettingsFolderAndLeavesTheRest()
        Dim root As String = Path.Combine(Path.GetTempPath(), "uninstall-" & Guid.NewGuid().ToString("N"))
        Dim settings As String = Path.Combine(root, "zenleTro", "1-21-0", "Config")
        Dim other As String = Path.Combine(root, "ValdaNix", "OtherProduct")
        Directory.CreateDirectory(settings)
        Directory.CreateDirectory(other)
        File.WriteAllText(Path.Combine(settings, "Config.cfg"), "x")
        File.SetAttributes(Path.Combine(settings, "Config.cfg"), FileAttributes.ReadOnly)
        Dim saved As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", root)
        Try
            Using frm As New Uninstall.FrmMain()
                Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
                DirectCast(GetType(Uninstall.FrmMain).GetProperty("CheckBox1", flags).GetValue(frm), CheckBox).Checked = True
                GetType(Uninstall.FrmMain).GetMethod("ButtonOK_Click", flags).Invoke(frm, {frm, EventArgs.Empty})
            End Using
            Assert.False(Directory.Exists(Path.Combine(root, "zenleTro")))
            Assert.True(Directory.Exists(other))
        Finally
            Environment.SetEnvironmentVariable("XDG_DATA_HOME", saved)
            Directory.Delete(root, True)
        End Try
    End Sub

End Class
